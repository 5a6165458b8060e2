Imports Microsoft.Win32

Public Class FtpTests
    Inherits FormTests

    Private Shared Sub ForgetSettings()
        ' With False as the second argument, DeleteSubKeyTree does not throw when ZENLAVEL is
        ' already gone. Each test that calls this starts with no stored FTP settings.
        Registry.LocalMachine.OpenSubKey("SOFTWARE", True).DeleteSubKeyTree("ZENLAVEL", False)
    End Sub

    ''' <summary>SetFTP as the user does it: the LoginFTP dialog filled in, then OK.</summary>
    Private Shared Function SetFTP(ByVal Form As Main, ByVal Server As String, ByVal Password As String) As String
        Dim Message As String = Nothing
        ' The timer answers the LoginFTP dialog that btSetFTP opens modally. Using disposes the
        ' timer once PerformClick returns, which happens after the dialog has closed.
        Using OnDialog(Sub(Dialog)
                           Dim Login As LoginFTP = DirectCast(Dialog, LoginFTP)
                           Login.txServer.Text = Server
                           Login.txLogin.Text = "user"
                           Login.txPassword.Text = Password
                           Login.nuTimeout.Value = 15
                           Login.btOK.PerformClick()
                           ' ErrMsg is read right after OK. It is "" when Crypt accepted the
                           ' password and holds Crypt's message otherwise. In the refused case the
                           ' dialog is still open, so the Cancel click below closes it.
                           Message = Login.ErrMsg.Text
                           Login.btCancel.PerformClick()
                       End Sub)
            Form.btSetFTP.PerformClick()
        End Using
        Return Message
    End Function

    <Fact>
    Sub LoginFTPStoresTheSettingsAndShowsThemAgain()
        ForgetSettings()
        Dim Form As Main = OpenSite(NewFolder())
        ' The Cyrillic password checks that non-ASCII text survives the SecurePass16 and
        ' UnSecurePass16 round trip.
        Assert.Equal("", SetFTP(Form, "127.0.0.1:2121", "пароль"))

        Dim Settings As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\ZENLAVEL")
        Assert.Equal("127.0.0.1:2121", Settings.GetValue("FTP_Server"))
        Assert.Equal("user", Settings.GetValue("FTP_Login"))
        Assert.Equal(15, CInt(Settings.GetValue("FTP_Timeout")))
        Assert.Equal("пароль", Crypt.UnSecurePass16(DirectCast(Settings.GetValue("FTP_Password"), Byte())))

        Dim Shown As String = ""
        Using OnDialog(Sub(Dialog)
                           Dim Login As LoginFTP = DirectCast(Dialog, LoginFTP)
                           ' Reopening the dialog shows what LoginFTP_Load read back from the
                           ' registry. The Decimal value of nuTimeout joins as "15".
                           Shown = String.Join("|", Login.txServer.Text, Login.txLogin.Text, Login.txPassword.Text, Login.nuTimeout.Value)
                           Login.btCancel.PerformClick()
                       End Sub)
            Form.btSetFTP.PerformClick()
        End Using
        Assert.Equal("127.0.0.1:2121|user|пароль|15", Shown)
    End Sub

    <Fact>
    Sub LoginFTPStoresNothingWhenCryptRefusesThePassword()
        ForgetSettings()
        Dim Form As Main = OpenSite(NewFolder())
        Dim TooLong As New String("x"c, 17)
        ' The expected text is taken from Crypt's own exception, so the test depends only on the
        ' password being refused, not on the wording.
        Assert.Equal(Assert.ThrowsAny(Of Exception)(Function() Crypt.SecurePass16(TooLong)).Message, SetFTP(Form, "127.0.0.1:2121", TooLong))
        ' The key must not exist at all, because btOK_Click returned before CreateSubKey.
        Assert.Null(Registry.LocalMachine.OpenSubKey("SOFTWARE\ZENLAVEL"))
    End Sub

    <Fact>
    Sub SaveFTPAndSaveIndexUploadToTheServer()
        Dim Served As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(Served, "sub"))
        Dim Port As Integer = FreePort()
        ' The pyftpdlib options are: -i is the address to listen on, -p the port, -w allows
        ' writing, -d . serves the working directory Served, and -u/-P set the only account.
        Dim Ftp As Process = Server("-m pyftpdlib -i 127.0.0.1 -p {0} -w -d . -u user -P secret", Port, Served)
        Try
            Dim Root As String = NewFolder()
            Page(Root, "sub/b.htm", "<html><body>Привет, мир</body></html>")
            Page(Root, "robots.txt", "User-agent: *" & vbLf)
            Dim Form As Main = OpenSite(Root)
            SetFTP(Form, "127.0.0.1:" & Port, "secret")
            Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("sub").Nodes("b.htm")
            ' The red node and the "old" message are set beforehand, so the assertions below can
            ' see the upload turn the node black and clear ErrMsg.
            Form.T1.SelectedNode.ForeColor = Color.Red
            Form.ErrMsg.Text = "old"
            Form.btSaveFTP.PerformClick()

            ' The upload finishes asynchronously, so the test polls instead of asserting straight
            ' after the click.
            Assert.True(WaitFor(Function() Form.T1.SelectedNode.ForeColor = Color.Black))
            ' The file lands under sub/, the same relative path it has in the site.
            Assert.Equal("<html><body>Привет, мир</body></html>", File.ReadAllText(Path.Combine(Served, "sub/b.htm")))
            Assert.Equal("", Form.ErrMsg.Text)

            Form.btSaveIndex.PerformClick()
            ' The test waits until the file also has content, since it may appear on the server
            ' before its bytes are written.
            Assert.True(WaitFor(Function() File.Exists(Path.Combine(Served, "robots.txt")) AndAlso File.ReadAllText(Path.Combine(Served, "robots.txt")) <> ""))
            Assert.Equal("User-agent: *" & vbLf, File.ReadAllText(Path.Combine(Served, "robots.txt")))
        Finally
            ' Killing the server in Finally stops python from outliving a failing test and holding
            ' the port.
            Ftp.Kill()
        End Try
    End Sub

    <Fact>
    Sub SaveFTPReportsMissingSettingsAndRefusedLogins()
        Dim Served As String = NewFolder()
        Dim Port As Integer = FreePort()
        Dim Ftp As Process = Server("-m pyftpdlib -i 127.0.0.1 -p {0} -w -d . -u user -P secret", Port, Served)
        Try
            Dim Root As String = NewFolder()
            Page(Root, "a.htm", "x")
            Dim Form As Main = OpenSite(Root)
            Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")

            ' The site has no robots.txt, so SaveIndex reports an error naming that file.
            Form.btSaveIndex.PerformClick()
            Assert.True(WaitFor(Function() Form.ErrMsg.Text <> ""))
            Assert.Contains("robots.txt", Form.ErrMsg.Text)

            ForgetSettings()
            Form.ErrMsg.Text = ""
            Form.btSaveFTP.PerformClick()
            Assert.True(WaitFor(Function() Form.ErrMsg.Text <> ""))
            Assert.Equal("Не установлены логин и пароль для доступа на FTP-сервер", Form.ErrMsg.Text)

            SetFTP(Form, "127.0.0.1:" & Port, "wrong")
            Form.ErrMsg.Text = ""
            Form.btSaveFTP.PerformClick()
            Assert.True(WaitFor(Function() Form.ErrMsg.Text <> ""))
            ' 530 is the FTP reply code for a login that was not accepted. Served stays empty
            ' because nothing was uploaded under the wrong password.
            Assert.Contains("530", Form.ErrMsg.Text)
            Assert.Empty(Directory.GetFiles(Served))
        Finally
            Ftp.Kill()
        End Try
    End Sub

End Class
