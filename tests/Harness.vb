<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Окружение тестов: движок-заглушка для WebBrowser, Notepad из stubs/ на PATH, реестр во временном
''' каталоге; сайт во временном каталоге, ответы на модальные диалоги и серверы на 127.0.0.1.
''' </summary>
Module Harness
    Friend ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))

    Sub New()
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Environment.SetEnvironmentVariable("PATH", Stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewFolder())
    End Sub

    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Function Page(ByVal Root As String, ByVal Name As String, ByVal Text As String) As String
        Dim FileName As String = Path.Combine(Root, Name)
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllText(FileName, Text)
        Return FileName
    End Function

    ''' <summary>Answers the modal dialog that opens while the timer runs, from inside its modal loop.</summary>
    Function OnDialog(ByVal Answer As Action(Of Form)) As Timer
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.Modal)
                               If Dialog IsNot Nothing Then Answer(Dialog)
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>The main form (a new one unless given) with the site at Root opened through OpenLocal and its folder dialog.</summary>
    Function OpenSite(ByVal Root As String, Optional ByVal Form As Main = Nothing) As Main
        If Form Is Nothing Then Form = New Main : Form.Show()
        Form.FolderBrowserDialog1.SelectedPath = Root
        Using OnDialog(Sub(Dialog) Dialog.AcceptButton.PerformClick())
            Form.btOpen.PerformClick()
        End Using
        Return Form
    End Function

    Function WaitFor(ByVal Done As Func(Of Boolean)) As Boolean
        Dim Till As Date = Now.AddSeconds(20)
        Do Until Done() OrElse Now > Till
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        Return Done()
    End Function

    Function FreePort() As Integer
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        FreePort = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
    End Function

    ''' <summary>Starts Debian's python3 with Arguments ({0} is the port) and waits until it listens.</summary>
    Function Server(ByVal Arguments As String, ByVal Port As Integer, ByVal Folder As String) As Process
        Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format(Arguments, Port)) With {.UseShellExecute = False, .WorkingDirectory = Folder})
        WaitFor(Function()
                    Try
                        Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                            Return True
                        End Using
                    Catch ex As Net.Sockets.SocketException
                        Return False
                    End Try
                End Function)
    End Function

End Module

''' <summary>Each test's forms are closed after it, passed or failed.</summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Form As Form In Application.OpenForms.Cast(Of Form).ToArray()
            Form.Close()
        Next
    End Sub

End Class
