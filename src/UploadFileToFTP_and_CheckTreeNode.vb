' Reads a local text file, uploads its UTF-8 bytes to an FTP server, and reports the outcome on a
' Main form. The server host, login, timeout and protected password come from the machine
' registry. The constructor fixes the file, the local root that is stripped to build the remote
' path, the form and an optional tree node. GO then runs each step in order and stops at the first
' failure. Each failure stores its text in ErrMessage, readable through Message, and passes it to
' ModifyWindowsFormErr; a successful upload with a node turns the node black and clears the form's
' message.
Option Explicit On 
Option Strict On

Imports System.Net

Friend Class UploadFileToFTP_and_CheckTreeNode
    Private a_LocalFileName As String
    Private a_LocalRoot As String
    Private a_WinForm As Form
    Private a_TreeNode As TreeNode
    ''' <summary>
    ''' Holds the latest failure text; nothing in this class resets it between GO calls.
    ''' </summary>
    Private ErrMessage As String
    Private FTPRequest As FtpWebRequest
    Private FTPResponse As FtpWebResponse

    Public ReadOnly Property Message() As String
        Get
            Return ErrMessage
        End Get
    End Property
    ''' <summary>
    ''' Request and Response expose the objects from the latest GO call so a caller can inspect
    ''' them; they are Nothing until GO reaches the point where they are created.
    ''' </summary>
    Public ReadOnly Property Request() As FtpWebRequest
        Get
            Return FTPRequest
        End Get
    End Property
    Public ReadOnly Property Response() As FtpWebResponse
        Get
            Return FTPResponse
        End Get
    End Property
    Public Sub New(ByVal WinForm As Form, ByVal LocalFileName As String, ByVal LocalRoot As String, ByVal TreeNode As TreeNode)
        a_LocalFileName = LocalFileName
        a_LocalRoot = LocalRoot
        a_WinForm = WinForm
        a_TreeNode = TreeNode
    End Sub

    ''' <summary>
    ''' Without a tree node, a successful upload takes the error branch in GO, which writes the
    ''' current ErrMessage to the form instead of clearing it.
    ''' </summary>
    Public Sub New(ByVal WinForm As Form, ByVal LocalFileName As String, ByVal LocalRoot As String)
        a_LocalFileName = LocalFileName
        a_LocalRoot = LocalRoot
        a_WinForm = WinForm
        a_TreeNode = Nothing
    End Sub

    Public Sub GO()
        'Получим текст на загрузку
        Dim Text As String
        Try
            Dim sr As New IO.StreamReader(a_LocalFileName)
            Text = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            ' A missing file (robots.txt before any NoIndex) is reported like the other errors.
            ErrMessage = ex.Message
            ' Invoke on the delegate runs the handler synchronously on the calling thread; it is
            ' not marshalled through the form's own Invoke.
            Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
            x.Invoke()
            Exit Sub
        End Try
        Dim myEncoder As New System.Text.UTF8Encoding
        Dim Text_Byte() As Byte

        ' The text goes to the server in UTF-8, as the reader read it, Cyrillic included.
        Text_Byte = myEncoder.GetBytes(Text)
        Text = Nothing

        'Получим название ФТП Сервера, Login и Password
        Dim FTP_Server As String
        Dim FTP_Login As String
        Dim FTP_Password As String
        Dim FTP_Timeout As Integer
        Using RegistryKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE")
            Using SettingsKey As Microsoft.Win32.RegistryKey = RegistryKey.OpenSubKey("ZENLAVEL")
                ' If the ZENLAVEL key under HKLM\SOFTWARE is missing, there are no settings at
                ' all, so GO stops before any network work.
                If SettingsKey Is Nothing Then
                    ErrMessage = "Не установлены логин и пароль для доступа на FTP-сервер"
                    Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
                    x.Invoke()
                    Exit Sub
                End If
                FTP_Server = CStr(SettingsKey.GetValue("FTP_Server", ""))
                FTP_Login = CStr(SettingsKey.GetValue("FTP_Login", ""))
                FTP_Timeout = CInt(SettingsKey.GetValue("FTP_Timeout", 30)) : 'В секундах
                FTP_Password = Crypt.UnSecurePass16(DirectCast(SettingsKey.GetValue("FTP_Password"), Byte()))
            End Using
        End Using

        Try
            FTPRequest = DirectCast(System.Net.FtpWebRequest.Create("ftp://" + FTP_Server + a_LocalFileName.Replace(a_LocalRoot, "").Replace("\", "/")), FtpWebRequest)
            FTPRequest.UsePassive = True
            FTPRequest.Timeout = FTP_Timeout * 1000
            FTPRequest.Credentials = New NetworkCredential(FTP_Login, FTP_Password)
            FTPRequest.Method = WebRequestMethods.Ftp.UploadFile
            'Сохраняем текст в файл на ФТП
            Using Stream As IO.Stream = FTPRequest.GetRequestStream
                Stream.Write(Text_Byte, 0, Text_Byte.Length)
            End Using
        Catch ex As Exception
            ErrMessage = ex.Message
            Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
            x.Invoke()
            Exit Sub
        End Try

        'Если на FTP-сервер был получен ответ...
        Try
            ' The server's final reply is read only after the Using block above has closed the
            ' request stream, which completes the upload.
            FTPResponse = DirectCast(FTPRequest.GetResponse, System.Net.FtpWebResponse)
        Catch ex As Exception
            ErrMessage = ex.Message
            Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
            x.Invoke()
            Exit Sub
        End Try

        ' ClosingData is the transfer-complete reply; any other code counts as a failure and is
        ' described using the response's status, welcome and banner texts.
        If FTPResponse.StatusCode = FtpStatusCode.ClosingData Then
            'И если ответ норм - читаем его
            If a_TreeNode IsNot Nothing Then
                Dim x As New MethodInvoker(AddressOf ModifyWindowsFormOK)
                x.Invoke()
            Else
                Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
                x.Invoke()

            End If
        Else
            'иначе выдаем, что есть
            ErrMessage = "URL=" & FTP_Server & vbCrLf & _
            "PageResponse.StatusCode=" & FTPResponse.StatusCode.ToString & vbCrLf & _
            "StatusDescription=" & FTPResponse.StatusDescription.ToString & vbCrLf & _
            "WelcomeMessage=" & FTPResponse.WelcomeMessage.ToString & vbCrLf & _
            "BannerMessage=" & FTPResponse.BannerMessage.ToString
            Dim x As New MethodInvoker(AddressOf ModifyWindowsFormErr)
            x.Invoke()
        End If

    End Sub

    Private Sub ModifyWindowsFormOK()
        a_TreeNode.ForeColor = Drawing.Color.Black
        ' The cast assumes the form passed to the constructor is Main; any other form type throws
        ' here.
        DirectCast(a_WinForm, Main).ErrMsg.Text = ""
    End Sub

    Private Sub ModifyWindowsFormErr()
        DirectCast(a_WinForm, Main).ErrMsg.Text = ErrMessage
    End Sub

End Class
