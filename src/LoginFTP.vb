''' <summary>
''' Настройки FTP-сервера: ключ ZENLAVEL в LocalMachine\SOFTWARE, откуда их читает
''' UploadFileToFTP_and_CheckTreeNode.GO.
''' </summary>
Public Class LoginFTP

    ''' <summary>
    ''' When there is no ZENLAVEL key, the form keeps its designer values. The key is opened
    ''' read-only because this handler only reads it.
    ''' </summary>
    Private Sub LoginFTP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Using RegistryKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE")
            Using SettingsKey As Microsoft.Win32.RegistryKey = RegistryKey.OpenSubKey("ZENLAVEL")
                If SettingsKey Is Nothing Then
                    Exit Sub
                End If
                txServer.Text = CStr(SettingsKey.GetValue("FTP_Server", ""))
                txLogin.Text = CStr(SettingsKey.GetValue("FTP_Login", ""))
                ' The password is stored as the byte array that SecurePass16 produced in
                ' btOK_Click, and it is turned back into text here. FTP_Password has no default,
                ' unlike the other three values.
                txPassword.Text = Crypt.UnSecurePass16(DirectCast(SettingsKey.GetValue("FTP_Password"), Byte()))
                ' Assigning a value outside nuTimeout's Minimum..Maximum makes NumericUpDown throw
                ' ArgumentOutOfRangeException, so only values the control itself could produce
                ' load cleanly.
                nuTimeout.Value = CInt(SettingsKey.GetValue("FTP_Timeout", 30)) : 'В секундах
            End Using
        End Using
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' When Crypt refuses the password nothing is stored and its message is shown.
        Dim FTP_Password() As Byte
        ' The password is encrypted before the registry is touched, so a refusal returns before
        ' CreateSubKey. Because of this order, not even an empty ZENLAVEL key gets created.
        Try
            FTP_Password = Crypt.SecurePass16(txPassword.Text)
        Catch ex As Exception
            ErrMsg.Text = ex.Message
            Exit Sub
        End Try

        Using RegistryKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            ' The second argument to OpenSubKey asks for write access, which CreateSubKey and
            ' SetValue need. CreateSubKey opens ZENLAVEL if it exists and creates it otherwise.
            Using SettingsKey As Microsoft.Win32.RegistryKey = RegistryKey.CreateSubKey("ZENLAVEL")
                SettingsKey.SetValue("FTP_Server", txServer.Text)
                SettingsKey.SetValue("FTP_Login", txLogin.Text)
                SettingsKey.SetValue("FTP_Password", FTP_Password)
                ' The timeout is stored as an Integer, the same type LoginFTP_Load reads back with
                ' CInt.
                SettingsKey.SetValue("FTP_Timeout", CInt(nuTimeout.Value))
            End Using
        End Using
        ' Setting DialogResult closes the modal dialog. On the error path above the dialog stays
        ' open with ErrMsg filled in.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
