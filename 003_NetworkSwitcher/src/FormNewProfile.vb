' Lets the user build or edit a network profile with up to two network connections and a set of
' plugin actions, and writes it through an XMLParser created on the application's startup path.
' The two NIC combo boxes share one pool of adapters: UpdateComboBox, driven by each box's
' SelectedIndexChanged, removes the chosen adapter from the other box and returns the one it
' replaced. Plugin and method check states live in the shared Plugins collection. The plugin lists
' and the move buttons edit that collection, SetPluginsMethodsCheckState restores it from a saved
' profile, and SaveNewProfile writes it back out. The shared flags editProfile, newProfile and
' profileName decide whether Load fills the form from a stored profile and whether the save adds a
' new name to listProfiles, and FormClosing clears all three.
Imports XmlReaderWriter

Public Class FormNewProfile
    'Array that hold the last selected(changed) item, used in the UpdateNIC function.
    Private LastSelectedItem(1) As Object

#Region "PrivateStuff"
    ''' <summary>Remove selected NIC from the other combobox</summary>
    ''' <param name="CB1">The combobox that has the changed selection</param>
    ''' <param name="CB2">The combobox that we need to update(Remove selected item)</param>
    ''' <param name="X">Since we store each last selected item into an array each
    ''' combobox(cbxNIC1=0,cbxNIC2=1) needs to know the index on this array that belongs to</param>
    Private Sub UpdateComboBox(ByVal CB1 As ComboBox, ByVal CB2 As ComboBox, ByVal X As Int32)
        'We need to find the selected item in the combobox and remove it
        For i = 0 To CB2.Items.Count - 1
            If CB2.Items(i).Equals(CB1.SelectedItem) Then
                ' Only the first match is removed, and Exit For also stops the loop before the
                ' shrunk item count could index past the end.
                CB2.Items.Remove(CB1.SelectedItem)
                Exit For
            End If
        Next
        ' The box's previous choice goes back to the other list before the new one is recorded.
        ' Example: NIC1 picks A, so A leaves cbxNIC2 and slot 0 holds A; NIC1 then picks B, so B
        ' leaves cbxNIC2, A is appended back to it and slot 0 holds B. With nothing selected in
        ' CB1, no item is removed and the slot becomes Nothing.
        If Not LastSelectedItem(X) Is Nothing Then CB2.Items.Add(LastSelectedItem(X))
        LastSelectedItem(X) = CB1.SelectedItem
    End Sub
    ''' <summary>Enable/Disable IP Address and Subnet Mask textboxes depending
    ''' on DHCP state</summary>
    ''' <param name="conn">Connection to change</param>
    Private Sub ChangeDHCPFields(ByVal conn As Int32)
        ' Values other than 1 and 2 change nothing; the DHCP check box handlers and Load are the
        ' callers.
        Select Case conn
            Case 1
                ' A checked DHCP box disables all five static fields and their labels for that
                ' connection, and unchecking enables them again.
                If chkDHCPN1.Checked Then
                    lblIPN1.Enabled = False
                    lblSubnetN1.Enabled = False
                    lblGatewayN1.Enabled = False
                    lblDNS1N1.Enabled = False
                    lblDNS2N1.Enabled = False
                    txtIPN1.Enabled = False
                    txtSubnetN1.Enabled = False
                    txtGatewayN1.Enabled = False
                    txtDNS1N1.Enabled = False
                    txtDNS2N1.Enabled = False
                Else
                    lblIPN1.Enabled = True
                    lblSubnetN1.Enabled = True
                    lblGatewayN1.Enabled = True
                    lblDNS1N1.Enabled = True
                    lblDNS2N1.Enabled = True
                    txtIPN1.Enabled = True
                    txtSubnetN1.Enabled = True
                    txtGatewayN1.Enabled = True
                    txtDNS1N1.Enabled = True
                    txtDNS2N1.Enabled = True
                End If
            Case 2
                If chkDHCPN2.Checked Then
                    lblIPN2.Enabled = False
                    lblSubnetN2.Enabled = False
                    lblGatewayN2.Enabled = False
                    lblDNS1N2.Enabled = False
                    lblDNS2N2.Enabled = False
                    txtIPN2.Enabled = False
                    txtSubnetN2.Enabled = False
                    txtGatewayN2.Enabled = False
                    txtDNS1N2.Enabled = False
                    txtDNS2N2.Enabled = False
                Else
                    lblIPN2.Enabled = True
                    lblSubnetN2.Enabled = True
                    lblGatewayN2.Enabled = True
                    lblDNS1N2.Enabled = True
                    lblDNS2N2.Enabled = True
                    txtIPN2.Enabled = True
                    txtSubnetN2.Enabled = True
                    txtGatewayN2.Enabled = True
                    txtDNS1N2.Enabled = True
                    txtDNS2N2.Enabled = True
                End If
        End Select

    End Sub
    ''' <summary>Save profile to XML</summary>
    Private Sub SaveNewProfile()
        ' Gateway, DNS1 and DNS2 are reused by both connection blocks below; each block assigns
        ' all three before using them, so nothing from NIC1 carries into NIC2.
        Dim DNS2, DNS1, Gateway, Temp As String
        DNS2 = Nothing
        DNS1 = Nothing
        Gateway = Nothing
        'Create XML
        XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")
        'If a NIC is selected then enable
        If Not cbxNIC1.SelectedItem Is Nothing Then
            ' Every NIC1 key is written on each path, either with a value or with Nothing.
            XML.SaveSettingStr(profileName, "NIC1Enable", chkEnableN1.Checked)
            XML.SaveSettingStr(profileName, "NIC1Name", cbxNIC1.SelectedItem.ToString)
            ' A disabled connection is saved as not DHCP; clearing the check box also raises
            ' chkDHCPN1_CheckedChanged, so the static fields on screen become enabled again.
            If chkEnableN1.Checked = False Then chkDHCPN1.Checked = False
            XML.SaveSettingStr(profileName, "NIC1DHCP", chkDHCPN1.Checked.ToString)
            If txtGatewayN1.ToString = "0.0.0.0" Then Gateway = Nothing Else Gateway = txtGatewayN1.ToString
            If txtDNS1N1.ToString = "0.0.0.0" Then DNS1 = Nothing Else DNS1 = txtDNS1N1.ToString
            If txtDNS2N1.ToString = "0.0.0.0" Then DNS2 = Nothing Else DNS2 = txtDNS2N1.ToString
            If DNS1 = Nothing And DNS2 <> Nothing Then
                Temp = DNS1
                DNS1 = DNS2
                DNS2 = Temp
            End If
            ' Static addresses are written only for an enabled connection without DHCP; otherwise
            ' all five keys are written as Nothing.
            If chkEnableN1.Checked = True And chkDHCPN1.Checked = False Then
                XML.SaveSettingStr(profileName, "NIC1IP", txtIPN1.ToString)
                XML.SaveSettingStr(profileName, "NIC1Subnet", txtSubnetN1.ToString)
                XML.SaveSettingStr(profileName, "NIC1Gateway", Gateway)
                XML.SaveSettingStr(profileName, "NIC1DNS1", DNS1)
                XML.SaveSettingStr(profileName, "NIC1DNS2", DNS2)
            Else
                XML.SaveSettingStr(profileName, "NIC1IP", Nothing)
                XML.SaveSettingStr(profileName, "NIC1Subnet", Nothing)
                XML.SaveSettingStr(profileName, "NIC1Gateway", Nothing)
                XML.SaveSettingStr(profileName, "NIC1DNS1", Nothing)
                XML.SaveSettingStr(profileName, "NIC1DNS2", Nothing)
            End If

        Else
            ' With no adapter chosen, the connection is saved as disabled and not DHCP, with every
            ' other key set to Nothing.
            XML.SaveSettingStr(profileName, "NIC1Enable", "False")
            XML.SaveSettingStr(profileName, "NIC1Name", Nothing)
            XML.SaveSettingStr(profileName, "NIC1DHCP", "False")
            XML.SaveSettingStr(profileName, "NIC1IP", Nothing)
            XML.SaveSettingStr(profileName, "NIC1Subnet", Nothing)
            XML.SaveSettingStr(profileName, "NIC1Gateway", Nothing)
            XML.SaveSettingStr(profileName, "NIC1DNS1", Nothing)
            XML.SaveSettingStr(profileName, "NIC1DNS2", Nothing)
        End If
        ' NIC2 follows exactly the same rules as NIC1, using the NIC2 keys and controls.
        If Not cbxNIC2.SelectedItem Is Nothing Then
            XML.SaveSettingStr(profileName, "NIC2Enable", chkEnableN2.Checked)
            XML.SaveSettingStr(profileName, "NIC2Name", cbxNIC2.SelectedItem.ToString)
            If chkEnableN2.Checked = False Then chkDHCPN2.Checked = False
            XML.SaveSettingStr(profileName, "NIC2DHCP", chkDHCPN2.Checked.ToString)
            If txtGatewayN2.ToString = "0.0.0.0" Then Gateway = Nothing Else Gateway = txtGatewayN2.ToString
            If txtDNS1N2.ToString = "0.0.0.0" Then DNS1 = Nothing Else DNS1 = txtDNS1N2.ToString
            If txtDNS2N2.ToString = "0.0.0.0" Then DNS2 = Nothing Else DNS2 = txtDNS2N2.ToString
            If DNS1 = Nothing And DNS2 <> Nothing Then
                Temp = DNS1
                DNS1 = DNS2
                DNS2 = Temp
            End If
            If chkEnableN2.Checked = True And chkDHCPN2.Checked = False Then
                XML.SaveSettingStr(profileName, "NIC2IP", txtIPN2.ToString)
                XML.SaveSettingStr(profileName, "NIC2Subnet", txtSubnetN2.ToString)
                XML.SaveSettingStr(profileName, "NIC2Gateway", Gateway)
                XML.SaveSettingStr(profileName, "NIC2DNS1", DNS1)
                XML.SaveSettingStr(profileName, "NIC2DNS2", DNS2)
            Else
                XML.SaveSettingStr(profileName, "NIC2IP", Nothing)
                XML.SaveSettingStr(profileName, "NIC2Subnet", Nothing)
                XML.SaveSettingStr(profileName, "NIC2Gateway", Nothing)
                XML.SaveSettingStr(profileName, "NIC2DNS1", Nothing)
                XML.SaveSettingStr(profileName, "NIC2DNS2", Nothing)
            End If
        Else
            XML.SaveSettingStr(profileName, "NIC2Enable", "False")
            XML.SaveSettingStr(profileName, "NIC2Name", Nothing)
            XML.SaveSettingStr(profileName, "NIC2DHCP", "False")
            XML.SaveSettingStr(profileName, "NIC2IP", Nothing)
            XML.SaveSettingStr(profileName, "NIC2Subnet", Nothing)
            XML.SaveSettingStr(profileName, "NIC2Gateway", Nothing)
            XML.SaveSettingStr(profileName, "NIC2DNS1", Nothing)
            XML.SaveSettingStr(profileName, "NIC2DNS2", Nothing)
        End If
        ' Plugin entries are numbered from 0 without gaps, one per plugin checked in the list with
        ' at least one checked method, and PluginsCount is their number, 0 with none. Methods are
        ' joined with ";" in list order, e.g. Start and Stop checked give "Start;Stop".
        Dim counter As Int32 = 0
        If clbPluginsList.CheckedItems.Count > 0 Then
            Dim Result As String = Nothing
            ' Result collects one plugin's checked methods in its current Methods order, which the
            ' move buttons can change, and it is reset after each plugin.
            For Each i As StructAvailablePlugins In Plugins
                With i
                    For X = 0 To .Checked.Count - 1
                        If .Checked(X) = CheckState.Checked Then
                            If Result = Nothing Then
                                Result = .Methods(X)
                            Else
                                Result += ";" & .Methods(X)
                            End If
                        End If
                    Next
                    ' A plugin is saved only when it is checked in clbPluginsList and has at least
                    ' one checked method; a checked plugin with no checked methods is skipped and
                    ' uses no number.
                    If Result <> Nothing And clbPluginsList.CheckedItems.Contains(.Name) Then
                        XML.SaveSettingStr(profileName, "PluginName(" & counter & ")", .Name)
                        XML.SaveSettingStr(profileName, "PluginMethods(" & counter & ")", Result)
                        counter += 1
                    End If
                    Result = Nothing
                End With
            Next
        End If
        ' PluginsCount is written even when zero. SetPluginsMethodsCheckState reads only entries 0
        ' to PluginsCount - 1, so any higher-numbered entries from an earlier save are ignored.
        XML.SaveSettingInt(profileName, "PluginsCount", counter)
        ' Only a brand new profile is added to listProfiles, which is then sorted, and
        ' RefreshProfiles is called with its name; an edit leaves listProfiles untouched.
        If newProfile And Not editProfile Then
            listProfiles.Add(profileName)
            listProfiles.Sort()
            RefreshProfiles(profileName)
        End If
    End Sub
    ''' <summary>
    ''' Marks as checked, in the shared Plugins collection, each method named in a profile's saved
    ''' plugin entries, and returns the saved plugin names in entry order. It only ever sets Checked
    ''' and never clears it, so it relies on Load having reset every method to Unchecked first. The
    ''' method order in Plugins is kept; only check states come from the profile. An empty list
    ''' comes back when PluginsCount is missing or zero.
    ''' </summary>
    Private Function SetPluginsMethodsCheckState(ByVal profile As String) As ArrayList
        Dim NumPlugins As Int32 = XML.GetSettingInt(profile, "PluginsCount", 0)
        Dim Result As New ArrayList
        Dim Plugin As String
        Dim PluginsMethods As String
        For X = 0 To NumPlugins - 1
            Plugin = XML.GetSettingStr(profile, "PluginName(" & X & ")", Nothing)
            PluginsMethods = XML.GetSettingStr(profile, "PluginMethods(" & X & ")", Nothing)
            For Each i As StructAvailablePlugins In Plugins
                With i
                    If Plugin = .Name Then
                        For A = 0 To .Methods.Count - 1
                            ' The saved string is split on ';', the separator SaveNewProfile joins
                            ' methods with, and Exit For stops at the first equal name.
                            For Each t In PluginsMethods.Split(";"c)
                                If .Methods(A) = t Then
                                    .Checked(A) = CheckState.Checked
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                End With
            Next
            ' The name is added whether or not a plugin of that name was found.
            Result.Add(Plugin)
        Next
        Return Result
    End Function
#End Region

#Region "UI"

    ''' <summary>
    ''' Each DHCP box change reapplies the field enabling for its own connection only.
    ''' </summary>
    Private Sub chkDHCPN1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDHCPN1.CheckedChanged
        Call ChangeDHCPFields(1)
    End Sub
    Private Sub chkDHCPN2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDHCPN2.CheckedChanged
        Call ChangeDHCPFields(2)
    End Sub
    Private Sub chkEnableN1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableN1.CheckedChanged
        ' The group box with the connection's settings follows the enable check box.
        If chkEnableN1.Checked = True Then
            gbxEnableN1.Enabled = True
        Else
            gbxEnableN1.Enabled = False
        End If
    End Sub
    Private Sub chkEnableN2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableN2.CheckedChanged
        If chkEnableN2.Checked = True Then
            gbxEnableN2.Enabled = True
        Else
            gbxEnableN2.Enabled = False
        End If
    End Sub
    Private Sub btnSaveProfle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProfle.Click
        ' saveProfile is a shared flag that must be True before any of the checks below run; when
        ' it is False, only the red exclamation message is shown.
        If saveProfile = True Then
            ' If all the NIC boxes are empty then say it on a messagebox, do not save and do not close
            If cbxNIC1.SelectedItem = Nothing And cbxNIC2.SelectedItem = Nothing Then
                MessageBox.Show("The profile can't be saved, at least " & _
                                "one connection must be configured.", "Can't save new profile!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf (chkEnableN1.Checked = True And cbxNIC1.SelectedItem = Nothing) Or _
                (chkEnableN2.Checked = True And cbxNIC2.SelectedItem = Nothing) Then
                ' This is reached when a connection is enabled but has no adapter chosen.
                MessageBox.Show("The profile can't be saved, there is no name " & _
                                "for the enabled connection(s).", "Can't save new profile!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf (chkEnableN1.Checked = True And chkDHCPN1.Checked = False) And _
                (txtIPN1.ToString = "0.0.0.0" Or txtSubnetN1.ToString = "0.0.0.0") Or _
                  (chkEnableN2.Checked = True And chkDHCPN2.Checked = False) And _
                   (txtIPN2.ToString = "0.0.0.0" Or txtSubnetN2.ToString = "0.0.0.0") Then
                MessageBox.Show("The profile can't be saved, IP Address and/or Subnet Mask fields not filled.", "Can't save new profile!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' FormClosing clears profileName, so the save has to run before Close. A save that
                ' fails is reported and the dialog stays open.
                Try
                    Call SaveNewProfile()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show("Saving Profile Error: " & vbCrLf & ex.Message, _
                        "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBox.Show("The profile can't be saved, check all the red exclamation points.", "Can't save new profile!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub clbPluginsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clbPluginsList.SelectedIndexChanged
        With clbPluginsList
            ' The actions group is enabled for a checked plugin and disabled for an unchecked one;
            ' an indeterminate state leaves it as it was.
            If .GetItemCheckState(.SelectedIndex) = CheckState.Checked Then
                gbxPluginActions.Enabled = True
            ElseIf .GetItemCheckState(.SelectedIndex) = CheckState.Unchecked Then
                gbxPluginActions.Enabled = False
            End If
        End With
        ' i is the index into the plugin's Checked list and advances in step with Methods.
        Dim i As Int32
        For Each p As StructAvailablePlugins In Plugins
            With p
                If .Name = clbPluginsList.SelectedItem Then
                    ' The actions list is rebuilt from the matching plugin's Methods, with each
                    ' item checked as stored in Plugins, so it shows that plugin's own order and
                    ' states.
                    clbPluginActions.ClearSelected()
                    clbPluginActions.Items.Clear()
                    For Each s As String In .Methods
                        If .Checked(i) = CheckState.Checked Then
                            clbPluginActions.Items.Add(s, True)
                        Else
                            clbPluginActions.Items.Add(s, False)
                        End If
                        i += 1
                    Next
                    Exit For
                End If
            End With
        Next
    End Sub
    Private Sub clbPluginActions_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbPluginActions.ItemCheck
        ' The method is found by the text of the selected action item rather than by e.Index, and
        ' e.NewValue is stored in the matching Checked slot; the first method with that text is
        ' the one updated.
        Dim i As Int32
        For Each p As StructAvailablePlugins In Plugins
            With p
                If .Name = clbPluginsList.SelectedItem Then
                    For Each s As String In .Methods
                        If s = clbPluginActions.SelectedItem Then
                            .Checked(i) = e.NewValue
                            Exit For
                        End If
                        i += 1
                    Next
                    Exit For
                End If
            End With
        Next
    End Sub
    Private Sub btnMoveActionUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveActionUp.Click
        With clbPluginActions
            ' Rebuilds the whole list with the selected item swapped with the one above it.
            ' Example: items A, B, C with C selected: at f = 1 the list gets C then B, f skips to
            ' 2 and the loop ends, giving A, C, B with index 1 selected. With no selection the
            ' index is -1, no swap happens and item 0 ends up selected.
            If .SelectedIndex <> 0 Then
                Dim SelIndex As Int32
                Dim Methods As New ArrayList
                Dim Checked As New ArrayList
                For f = 0 To .Items.Count - 1
                    If f + 1 = .SelectedIndex Then
                        Methods.Add(.Items(.SelectedIndex))
                        Checked.Add(.GetItemCheckState(.SelectedIndex))
                        Methods.Add(.Items(f))
                        Checked.Add(.GetItemCheckState(f))
                        SelIndex = f
                        ' Skips the selected item, which has just been added.
                        f += 1
                    Else
                        Methods.Add(.Items(f))
                        Checked.Add(.GetItemCheckState(f))
                    End If
                Next
                .Items.Clear()
                For f = 0 To Methods.Count - 1
                    .Items.Add(Methods(f), Checked(f))
                Next
                .SetSelected(SelIndex, True)
                ' Copies the new order and states back into the selected plugin's entry in
                ' Plugins, so SaveNewProfile and a later reselect see them. This assumes the
                ' action list holds exactly that plugin's methods.
                For Each c As StructAvailablePlugins In Plugins
                    If c.Name = clbPluginsList.SelectedItem Then
                        For a = 0 To c.Methods.Count - 1
                            c.Methods(a) = Methods(a)
                            c.Checked(a) = Checked(a)
                        Next
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub
    Private Sub btnMoveActionDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveActionDown.Click
        With clbPluginActions
            ' Mirrors the up move. Example: items A, B, C with A selected: at f = 0, f moves to 1,
            ' B then A are added and SelIndex becomes 1; f = 2 adds C, giving B, A, C. The bound
            ' check keeps f + 1 inside the list.
            If .SelectedIndex <> .Items.Count - 1 Then
                Dim SelIndex As Int32
                Dim Methods As New ArrayList
                Dim Checked As New ArrayList
                For f = 0 To .Items.Count - 1
                    If f = .SelectedIndex Then
                        f += 1
                        SelIndex = f
                        Methods.Add(.Items(f))
                        Checked.Add(.GetItemCheckState(f))
                        Methods.Add(.Items(.SelectedIndex))
                        Checked.Add(.GetItemCheckState(.SelectedIndex))
                    Else
                        Methods.Add(.Items(f))
                        Checked.Add(.GetItemCheckState(f))
                    End If
                Next
                .Items.Clear()
                For f = 0 To Methods.Count - 1
                    .Items.Add(Methods(f), Checked(f))
                Next
                .SetSelected(SelIndex, True)
                ' Writes the swapped order back to Plugins, as the up move does.
                For Each co As StructAvailablePlugins In Plugins
                    If co.Name = clbPluginsList.SelectedItem Then
                        For a = 0 To co.Methods.Count - 1
                            co.Methods(a) = Methods(a)
                            co.Checked(a) = Checked(a)
                        Next
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub
    Private Sub cbxNIC1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxNIC1.SelectedIndexChanged
        ' Choosing a NIC1 adapter removes it from cbxNIC2 through slot 0 and makes the enable box
        ' usable, which Load disabled while nothing was chosen.
        Call UpdateComboBox(cbxNIC1, cbxNIC2, 0)
        chkEnableN1.Enabled = True
    End Sub
    Private Sub cbxNIC2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxNIC2.SelectedIndexChanged
        Call UpdateComboBox(cbxNIC2, cbxNIC1, 1)
        chkEnableN2.Enabled = True
    End Sub
    Private Sub cbxNIC2_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxNIC2.SelectionChangeCommitted
        ' SelectionChangeCommitted is raised for user choices only, so Load setting cbxNIC2 in
        ' code does not reach this check. Resetting SelectedIndex to -1 also raises
        ' cbxNIC2_SelectedIndexChanged, whose UpdateComboBox call runs with nothing selected.
        If cbxNIC1.SelectedItem Is Nothing Then
            cbxNIC2.SelectedIndex = -1
            cbxNIC2.SelectedIndex = -1
            MessageBox.Show("You can't configure this connection without configuring the one on the left first.", _
                            "Unconfigurable", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub frmNewProfile_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The shared mode flags and profile name are cleared whenever the form closes, saved or
        ' not, so a later open does not inherit this edit or new-profile state.
        newProfile = False
        editProfile = False
        profileName = Nothing
    End Sub
    'Load everything here
    Private Sub frmNewProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not AvailablePlugins Is Nothing Then
            'Add all plugins that we found under the plugins folder and label them with their own name
            For Each p As StructAvailablePlugins In Plugins
                With p
                    clbPluginsList.Items.Add(.Name)
                    ' Every method is reset to Unchecked so that SetPluginsMethodsCheckState,
                    ' which only sets checks, starts clean and no state from an earlier open
                    ' remains.
                    For i = 0 To .Checked.Count - 1
                        .Checked(i) = CheckState.Unchecked
                    Next
                End With
            Next
        End If
        'Enumerate the NIC available(Usable for application) into the comboboxes
        cbxNIC1.Items.AddRange(ShellItems.NicItems)
        ' Both boxes start with the full adapter list, and a selection in one removes that item
        ' from the other.
        cbxNIC2.Items.AddRange(ShellItems.NicItems)
        lblProfileName.Text = profileName
        If editProfile = True Then
            ' Edit mode reads the stored profile, with each connection read by
            ' GetStructConnSettings under its NIC1 or NIC2 prefix.
            XML = New XMLParser(Application.StartupPath, "profiles", "Profiles")
            Dim ProfileConnectionSettings As StructConnSettings = GetStructConnSettings(XML, profileName, "NIC1")
            Dim ProfileConnectionSettings2 As StructConnSettings = GetStructConnSettings(XML, profileName, "NIC2")
            ' Runs before the plugin list is checked and also sets the method check states in
            ' Plugins that clbPluginsList_SelectedIndexChanged later shows.
            Dim ProfilePlugins As ArrayList = SetPluginsMethodsCheckState(profileName)
            'Check if entry is not empty
            If ProfileConnectionSettings.Name <> Nothing Then
                'Set the selected item on the combobox with the stored NIC/WIFI selection
                cbxNIC1.SelectedItem = ProfileConnectionSettings.Name
                ' Setting SelectedItem above raises cbxNIC1_SelectedIndexChanged, which removes
                ' the adapter from cbxNIC2 before NIC2 is restored; this assignment then toggles
                ' the group box through its handler.
                chkEnableN1.Checked = ProfileConnectionSettings.Enable
                'Check the stored value for DHCP to enable the static settings if set to off.
                If ProfileConnectionSettings.DHCP = True Then
                    ' Checking the box already runs ChangeDHCPFields through its handler, and the
                    ' explicit call below repeats it.
                    chkDHCPN1.Checked = True
                    'Disable this fields cause DHCP is selected(Saved either by empty or selection)
                    ChangeDHCPFields(1)
                Else
                    ' Static addresses are filled only for an enabled connection; a Gateway or DNS
                    ' entry that is Nothing leaves its field as it is.
                    If ProfileConnectionSettings.Enable = True Then
                        txtIPN1.Text = ProfileConnectionSettings.IP.ToString
                        txtSubnetN1.Text = ProfileConnectionSettings.Subnet.ToString
                        If Not ProfileConnectionSettings.Gateway Is Nothing Then
                            txtGatewayN1.Text = ProfileConnectionSettings.Gateway.ToString
                        End If
                        If Not ProfileConnectionSettings.DNS1 Is Nothing Then
                            txtDNS1N1.Text = ProfileConnectionSettings.DNS1.ToString
                        End If
                        If Not ProfileConnectionSettings.DNS2 Is Nothing Then
                            txtDNS2N1.Text = ProfileConnectionSettings.DNS2.ToString
                        End If
                    End If
                End If
                ' NIC2 and the plugin checks are restored only inside the NIC1 name check, so a
                ' profile with no NIC1 adapter loads with neither.
                If ProfileConnectionSettings2.Name <> Nothing Then
                    'Set the selected item on the combobox with the stored NIC/WIFI selection
                    cbxNIC2.SelectedItem = ProfileConnectionSettings2.Name
                    chkEnableN2.Checked = ProfileConnectionSettings2.Enable
                    'Check the stored value for DHCP to enable the static settings if set to off.
                    If ProfileConnectionSettings2.DHCP = True Then
                        chkDHCPN2.Checked = True
                        'Disable this fields cause DHCP is selected(Saved either by empty or selection)
                        ChangeDHCPFields(2)
                    Else
                        If ProfileConnectionSettings2.Enable = True Then
                            txtIPN2.Text = ProfileConnectionSettings2.IP.ToString
                            txtSubnetN2.Text = ProfileConnectionSettings2.Subnet.ToString
                            If Not ProfileConnectionSettings2.Gateway Is Nothing Then
                                txtGatewayN2.Text = ProfileConnectionSettings2.Gateway.ToString
                            End If
                            If Not ProfileConnectionSettings2.DNS1 Is Nothing Then
                                txtDNS1N2.Text = ProfileConnectionSettings2.DNS1.ToString
                            End If
                            If Not ProfileConnectionSettings2.DNS2 Is Nothing Then
                                txtDNS2N2.Text = ProfileConnectionSettings2.DNS2.ToString
                            End If
                        End If
                    End If
                End If
                ' Checks each plugin in clbPluginsList whose name is among the profile's saved
                ' plugin names; saved names with no listed plugin are ignored.
                If ProfilePlugins.Count > 0 Then
                    For s = 0 To clbPluginsList.Items.Count - 1
                        For Each ProfPlugin As String In ProfilePlugins
                            If clbPluginsList.Items(s) = ProfPlugin Then
                                clbPluginsList.SetItemCheckState(s, CheckState.Checked)
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If
        End If
        ' With no adapter chosen, the enable box stays unusable until a selection in that combo
        ' box turns it on.
        If cbxNIC1.SelectedItem Is Nothing Then chkEnableN1.Enabled = False
        If cbxNIC2.SelectedItem Is Nothing Then chkEnableN2.Enabled = False
    End Sub

#End Region

End Class
