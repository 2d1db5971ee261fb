Public Class FormProfileName

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call StartNewProfile()

    End Sub
    ''' <summary>
    ''' Names of only spaces pass the empty check.
    ''' </summary>
    Private Sub StartNewProfile()
        ' The OK button is clicked
        If txtNewProfileName.Text <> Nothing Then
            ' A profile name is filled in
            For Each _profile As String In listProfiles
                If txtNewProfileName.Text = _profile Then
                    ' If the chosen name is already used, show an error message
                    MessageBox.Show("The profile name already exists, please fill in a different name for the new profile.", "Duplicate profile name!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' The dialog stays open so the user can change the name.
                    Exit Sub
                End If
            Next
            ' The profile name is unique
            newProfile = True
            profileName = txtNewProfileName.Text
            ' Closing leaves the modal result as Cancel, so the caller learns of a new profile
            ' only through newProfile and profileName.
            Me.Close()

        Else
            ' No profile name is filled in, show an error message
            MessageBox.Show("The profile name is empty, please fill in a name for the new profile.", "Empty profile name!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtNewProfileName.Focus()
        End If
    End Sub
End Class
