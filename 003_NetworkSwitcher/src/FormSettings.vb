Imports Microsoft.Win32
Imports XmlReaderWriter

''' <summary>
''' Edits the application settings kept in settings.xml beside the program.
''' </summary>
Public Class FormSettings
    ''' <summary>
    ''' Programs listed here start when the current user logs on.
    ''' </summary>
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>
    ''' The dialog is reused, so it shows the current Settings each time it opens; Cancel only
    ''' closes it.
    ''' </summary>
    Private Sub FormSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkWindowsStartup.Checked = Settings.WindowsStartup
        chkStartHidden.Checked = Settings.StartHidden
        chkExitOnClosing.Checked = Settings.ExitOnClosing
        txtNicFolder.Text = Settings.NicFolder
        txtEnableVerb.Text = Settings.EnableVerb
        txtDisableVerb.Text = Settings.DisableVerb
        chkDirectConnection.Checked = Settings.DirectConnection
        txtProxyAddress.Text = Settings.ProxyAddress
        nudProxyPort.Value = Settings.ProxyPort
        chkBypassLocal.Checked = Settings.BypassLocal
    End Sub

    ''' <summary>
    ''' Saves the settings by the names LoadSettings reads, then reads them back, so a folder or
    ''' verb left empty stays not set.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim settingsXML As New XMLParser(Application.StartupPath, "settings", "Settings")
        Try
            settingsXML.SaveSettingStr("Global", "WindowsStartup", chkWindowsStartup.Checked.ToString)
            settingsXML.SaveSettingStr("Global", "StartHidden", chkStartHidden.Checked.ToString)
            settingsXML.SaveSettingStr("Global", "ExitOnClosing", chkExitOnClosing.Checked.ToString)
            settingsXML.SaveSettingStr("Global", "NICFolder", txtNicFolder.Text)
            settingsXML.SaveSettingStr("Global", "EnableVerb", txtEnableVerb.Text)
            settingsXML.SaveSettingStr("Global", "DisableVerb", txtDisableVerb.Text)
            settingsXML.SaveSettingStr("Proxy", "DirectConnection", chkDirectConnection.Checked.ToString)
            settingsXML.SaveSettingStr("Proxy", "Address", txtProxyAddress.Text)
            settingsXML.SaveSettingInt("Proxy", "Port", CInt(nudProxyPort.Value))
            settingsXML.SaveSettingStr("Proxy", "BypassLocal", chkBypassLocal.Checked.ToString)
        Catch ex As Exception
            ' The settings were not stored, so the dialog stays open.
            MessageBox.Show("Saving Settings Error: " & vbCrLf & ex.Message, _
                "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        LoadSettings()

        SetProxySettingsToInterface()

        FindNetworkConnections()

        Using runKeyItem As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
            If (Settings.WindowsStartup) Then
                runKeyItem.SetValue(Application.ProductName, """" & Application.ExecutablePath & """")
            Else
                runKeyItem.DeleteValue(Application.ProductName, False)
            End If
        End Using

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
