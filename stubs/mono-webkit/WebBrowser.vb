' Stand-in for the browser engine that Mono's WebBrowser control loads when MONO_BROWSER_ENGINE=webkit
' (the assembly mono-webkit, class Mono.WebKit.WebBrowser). It is not a browser: it draws nothing and
' keeps no document. Navigation.Go(url) only reports the load of that URL (LoadStarted, then
' LoadFinished), so that the control raises DocumentCompleted; all else does nothing.
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    Public Class WebBrowser
        Implements IWebBrowser, INavigation

        Public Event Alert As AlertEventHandler Implements IWebBrowser.Alert
        Public Event ContextMenuShown As ContextMenuEventHandler Implements IWebBrowser.ContextMenuShown
        Public Event Focus As EventHandler Implements IWebBrowser.Focus
        Public Event KeyDown As NodeEventHandler Implements IWebBrowser.KeyDown
        Public Event KeyPress As NodeEventHandler Implements IWebBrowser.KeyPress
        Public Event KeyUp As NodeEventHandler Implements IWebBrowser.KeyUp
        Public Event LoadCommited As LoadCommitedEventHandler Implements IWebBrowser.LoadCommited
        Public Event LoadFinished As LoadFinishedEventHandler Implements IWebBrowser.LoadFinished
        Public Event LoadStarted As LoadStartedEventHandler Implements IWebBrowser.LoadStarted
        Public Event MouseClick As NodeEventHandler Implements IWebBrowser.MouseClick
        Public Event MouseDoubleClick As NodeEventHandler Implements IWebBrowser.MouseDoubleClick
        Public Event MouseDown As NodeEventHandler Implements IWebBrowser.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements IWebBrowser.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements IWebBrowser.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements IWebBrowser.MouseMove
        Public Event MouseUp As NodeEventHandler Implements IWebBrowser.MouseUp
        Public Event NavigationRequested As NavigationRequestedEventHandler Implements IWebBrowser.NavigationRequested
        Public Event ProgressChanged As ProgressChangedEventHandler Implements IWebBrowser.ProgressChanged
        Public Event SecurityChanged As SecurityChangedEventHandler Implements IWebBrowser.SecurityChanged
        Public Event StatusChanged As StatusChangedEventHandler Implements IWebBrowser.StatusChanged

        Public Event CreateNewWindow(ByVal sender As Object, ByVal e As CreateNewWindowEventArgs) Implements IWebBrowser.CreateNewWindow

        Public Property Offline As Boolean Implements IWebBrowser.Offline
        Public ReadOnly Property Document As IDocument Implements IWebBrowser.Document
        Public ReadOnly Property Window As IWindow Implements IWebBrowser.Window
        Public ReadOnly Property Initialized As Boolean = True Implements IWebBrowser.Initialized
        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack, INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount

        Public ReadOnly Property Navigation As INavigation Implements IWebBrowser.Navigation
            Get
                Return Me
            End Get
        End Property

        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean Implements IWebBrowser.Load
            Return True
        End Function

        Public Sub Go(ByVal url As String) Implements INavigation.Go
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, ""))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
        End Sub

        Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub

        Public Sub DoNothing() Implements IWebBrowser.Activate, IWebBrowser.Deactivate, IWebBrowser.FocusOut, IWebBrowser.Shutdown, INavigation.Home, INavigation.Reload, INavigation.Stop
        End Sub

        Public Sub DoNothing(ByVal text As String) Implements IWebBrowser.ExecuteScript, IWebBrowser.Render
        End Sub

        Public Sub DoNothing(ByVal data As Byte()) Implements IWebBrowser.Render
        End Sub

        Public Sub DoNothing(ByVal html As String, ByVal uri As String, ByVal contentType As String) Implements IWebBrowser.Render
        End Sub

        Public Sub DoNothing(ByVal focus As FocusOption) Implements IWebBrowser.FocusIn
        End Sub

        Public Sub DoNothing(ByVal width As Integer, ByVal height As Integer) Implements IWebBrowser.Resize
        End Sub

        Public Sub DoNothing(ByVal index As Integer) Implements INavigation.Go
        End Sub

        Public Sub DoNothing(ByVal index As Integer, ByVal relative As Boolean) Implements INavigation.Go
        End Sub

        Public Sub DoNothing(ByVal option_ As ReloadOption) Implements INavigation.Reload
        End Sub

        Public Function GoNowhere() As Boolean Implements INavigation.Back, INavigation.Forward
            Return False
        End Function

    End Class

End Namespace
