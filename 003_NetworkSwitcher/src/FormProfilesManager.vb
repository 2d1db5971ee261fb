' Runs the main profile window and its tray menu. Profiles are kept in an XML file in the startup
' folder, and from here the user adds, edits, removes or applies them, reads details of assigned
' plugins, and shows or hides the window. Adding, applying and showing a hidden window first check
' that the NIC folder and both verbs are set, and open the shared settings dialog when any is
' missing. Closing hides the window unless ExitOnClosing is set. The exitFromTray flag marks a
' real exit so that the FormClosing raised again by Application.Exit passes through.
Imports NetworkSwitcher.Interfaces
Imports System.Drawing.Drawing2D
Imports XmlReaderWriter

Public Class FormProfilesManager
    ''' <summary>
    ''' Set by the tray Exit item and by a close that ends the program, so FormClosing lets that close
    ''' through instead of hiding the form (Mono's Application.Exit raises FormClosing again).
    ''' </summary>
    Dim exitFromTray As Boolean
    ''' <summary>
    ''' One settings dialog and one about dialog live as long as this form and are reused, so their
    ''' Visible state shows whether they are already open and can be focused instead of opened a
    ''' second time.
    ''' </summary>
    Dim frmSettings As FormSettings = New FormSettings()
    Dim frmAbout As FormAbout = New FormAbout()

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Or, not OrElse, so all three checks run; if any one of the values is Nothing, adding is
        ' blocked.
        If ((Settings.NicFolder Is Nothing) Or (Settings.EnableVerb Is Nothing) Or (Settings.DisableVerb Is Nothing)) Then
            MessageBox.Show("No profile can be added before configuring some important settings." + vbCrLf + _
                             "Settings dialog will now be displayed...", "Invalid Settings!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If frmSettings.Visible = True Then
                frmSettings.Focus()
            Else
                frmSettings.ShowDialog()
            End If
        Else
            Dim frmProfile As FormNewProfile = New FormNewProfile()
            Dim frmProfileName As FormProfileName = New FormProfileName()
            ' newProfile is read only after the modal name dialog closes: when True the profile
            ' editor opens, otherwise nothing more happens.
            frmProfileName.ShowDialog()

            If newProfile = True Then
                frmProfile.ShowDialog()
            End If
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim answer As Integer = MessageBox.Show("Are you sure you want to remove this profile?", "Confirm Profile Removal", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (answer = Windows.Forms.DialogResult.Yes) Then
            ' A new parser is opened on the profiles file each time; the key is removed from the
            ' file and the name from listProfiles before the combo box is refreshed.
            XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")
            XML.DeleteKey(cbxProfiles.SelectedItem.ToString, Nothing)
            listProfiles.Remove(cbxProfiles.SelectedItem.ToString())

            ' Chooses which item to select next: the previous one, or item 1 when the first was
            ' removed. Example: removing index 3 of 5 selects index 2, and removing index 0
            ' selects old index 1. The items still include the removed entry here, so Count > 1
            ' means at least one profile is left.
            Dim lastIndex As Integer
            If (cbxProfiles.SelectedIndex = 0) Then
                lastIndex = 1
            Else
                lastIndex = cbxProfiles.SelectedIndex - 1
            End If

            If (cbxProfiles.Items.Count > 1) Then
                RefreshProfiles(cbxProfiles.Items.Item(lastIndex).ToString)
            Else
                RefreshProfiles(Nothing)
            End If

            ' With no profiles left, the three buttons that need a selection are disabled;
            ' cbxProfiles_SelectedValueChanged turns them back on once a selection appears.
            If (listProfiles.Count = 0) Then
                btnRemove.Enabled = False
                btnEdit.Enabled = False
                btnActivateProfile.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim frmProfile As FormNewProfile = New FormNewProfile()
        ' editProfile and profileName tell the profile dialog to work on this existing profile
        ' rather than create a new one.
        editProfile = True
        profileName = cbxProfiles.SelectedItem.ToString

        frmProfile.Text = "Edit Profile"
        frmProfile.lblCreatingProfile.Text = "Editing Profile:"
        ' The name label is shifted 8 pixels left and fixed at y 370 to sit after the "Editing
        ' Profile:" caption.
        frmProfile.lblProfileName.Location = New System.Drawing.Point(frmProfile.lblProfileName.Location.X - 8, 370)
        frmProfile.ShowDialog()
    End Sub

    Private Sub cbxProfiles_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxProfiles.SelectedValueChanged
        ' The three buttons are always disabled together, so the state of the Activate button
        ' stands for all three.
        If (btnActivateProfile.Enabled = False) Then
            btnRemove.Enabled = True
            btnEdit.Enabled = True
            btnActivateProfile.Enabled = True
        End If
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        If frmSettings.Visible <> True Then
            frmSettings.ShowDialog()
        Else
            frmSettings.Focus()
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        If frmAbout.Visible <> True Then
            frmAbout.lblVersion.Text = "version " & realVersion
            frmAbout.ShowDialog()
        Else
            frmAbout.Focus()
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        notifyIcon.Visible = False
        ' The flag is set before Application.Exit so the FormClosing that follows exits instead of
        ' hiding the window.
        exitFromTray = True
        Application.Exit()
    End Sub

    Private Sub mnuManageProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManageProfiles.Click
        ShowHideForm()
    End Sub

    Sub mnuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender's text is taken as the profile name and applied directly; the settings check
        ' done by the Activate button is not repeated here.
        ApplyProfile(sender.ToString())
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim url As String = "http://docs.example/documentation:network_switcher"
        Try
            System.Diagnostics.Process.Start(url)
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono 6.6 and later hand a URL to no program; xdg-open opens it in the desktop's browser.
            System.Diagnostics.Process.Start("xdg-open", url)
        End Try
    End Sub

    Private Sub notifyIcon_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifyIcon.MouseDoubleClick
        ' Only a double-click with the left button toggles the window.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ShowHideForm()
        End If
    End Sub

    Private Sub btnActivateProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivateProfile.Click
        ' The same settings check as adding, because applying a profile also needs the NIC folder
        ' and both verbs.
        If ((Settings.NicFolder Is Nothing) Or (Settings.EnableVerb Is Nothing) Or (Settings.DisableVerb Is Nothing)) Then
            MessageBox.Show("No profile can be applied before configuring some important settings." + vbCrLf + _
                                 "Settings dialog will now be displayed...", "Invalid Settings!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If frmSettings.Visible = True Then
                frmSettings.Focus()
            Else
                frmSettings.ShowDialog()
            End If
        Else
            ApplyProfile(cbxProfiles.SelectedItem.ToString())
        End If
    End Sub

    Private Sub lstAssignedPlugins_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAssignedPlugins.SelectedValueChanged
        Dim plugin As IPlugin = Nothing

        If Not AvailablePlugins Is Nothing Then
            ' Each available plugin is instantiated to compare names, and the loop stops at the
            ' first match; with none, plugin stays Nothing and no details are shown.
            For i As Integer = 0 To AvailablePlugins.Length - 1
                plugin = CType(PluginServices.CreateInstance(AvailablePlugins(i)), IPlugin)
                If plugin.PluginName = lstAssignedPlugins.SelectedItem.ToString Then
                    Exit For
                End If
                plugin = Nothing
            Next
        End If

        ' When no plugin matched, all three labels are cleared by setting them to Nothing.
        lblPluginAuthor.Text = If(plugin Is Nothing, Nothing, plugin.PluginAuthor)
        lblPluginVersion.Text = If(plugin Is Nothing, Nothing, plugin.PluginVersion)
        lblPluginDescription.Text = If(plugin Is Nothing, Nothing, plugin.PluginDescription)
    End Sub

    Private Sub mnuHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnuHeader.Paint
        Dim menuWidth As Integer = notifyMenu.Width

        ' Horizontal gradient running from x 2 to the menu width minus 3. Example: with a menu
        ' width of 200, a 196 by 15 strip is filled starting at x 2. The brush and font are
        ' created on each paint and disposed at the end.
        Dim br As New LinearGradientBrush(New Point(2, 0), New Point(menuWidth - 3, 0), Color.FromArgb(255, 47, 57, 128), Color.FromArgb(255, 25, 135, 202))
        Dim drawFont As Font = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point)

        ' The header item is resized to the menu width on every paint, so it keeps up with changes
        ' in width.
        mnuHeader.Width = menuWidth - 1
        e.Graphics.FillRectangle(br, 2, 0, menuWidth - 4, 15)
        e.Graphics.DrawString(Application.ProductName, drawFont, Brushes.White, 2, 0)
        br.Dispose()
        drawFont.Dispose()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A Windows shutdown always closes the form. Otherwise, unless an exit is already under
        ' way, ExitOnClosing decides between a real exit and hiding to the tray.
        If e.CloseReason <> CloseReason.WindowsShutDown Then
            If exitFromTray <> True Then
                If Settings.ExitOnClosing = True Then
                    notifyIcon.Visible = False
                    exitFromTray = True
                    Application.Exit()
                Else
                    ' Cancelling keeps the form running in the tray; the form is visible at this
                    ' point, so ShowHideForm hides it.
                    e.Cancel = True
                    ShowHideForm()
                End If
            End If
        End If
    End Sub

    Private Sub ShowHideForm()
        ' Show the form if hidden, hide it otherwise
        If Me.Visible = False Then
            ' The window opens only when the settings are complete or the settings dialog returns
            ' OK. If that dialog is already open it is only focused, and the window stays hidden.
            If ((Settings.NicFolder Is Nothing) Or (Settings.EnableVerb Is Nothing) Or (Settings.DisableVerb Is Nothing)) Then
                MessageBox.Show("Before start using Network Switcher, you must configure some important settings." + vbCrLf + _
                                "Settings dialog will now be displayed...", "Invalid Settings!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                If frmSettings.Visible = True Then
                    frmSettings.Focus()
                Else
                    Dim result As DialogResult
                    result = frmSettings.ShowDialog()

                    If result = Windows.Forms.DialogResult.OK Then
                        Me.Show()
                        ' Manage Profiles is disabled while the window is shown and enabled again
                        ' when it is hidden, so the tray item can only bring the window back.
                        mnuManageProfiles.Enabled = False
                    End If
                End If
            Else
                Me.Show()
                mnuManageProfiles.Enabled = False
            End If
        Else
            Me.Hide()
            mnuManageProfiles.Enabled = True
        End If
    End Sub
End Class
