' Builds a browsable tree of a chosen site folder, previews the selected page, and shows its
' title, keywords, resolved links and word counts. Opening a folder must come first: it fills the
' node tree, enables the other buttons, and sets FolderBrowserDialog1.SelectedPath, which later
' handlers use as the site root. Each selection navigates W1, and its DocumentCompleted handler
' refills DT1 and DT2 from the file on disk. The check buttons then mark rows in DT1, either by
' file existence or by HTTP requests run on one thread each through CheckLink. Saving rewrites the
' title and keywords in place, the no-robot item rebuilds robots.txt, and uploads start
' UploadFileToFTP_and_CheckTreeNode on separate threads.
Imports System.Threading
Imports System.Text.RegularExpressions


Public Class Main
    ''' <summary>
    ''' One row per link found in the previewed page, holding a Check flag and the absolute link
    ''' text; Main_Load adds the columns and W1_DocumentCompleted refills the rows.
    ''' </summary>
    Private DT1 As New DataTable
    ''' <summary>
    ''' Word counts for the previewed page as Kol and Word; its default view is sorted by count,
    ''' descending.
    ''' </summary>
    Private DT2 As New DataTable

    Public Sub New()
        InitializeComponent()
        ' Each navigation started by T1_AfterSelect ends in DocumentCompleted, so the analysis
        ' follows every selection.
        AddHandler W1.DocumentCompleted, AddressOf W1_DocumentCompleted
        AddHandler btSave.Click, AddressOf btSave_Click
    End Sub

    Private Sub btOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOpen.Click
        FolderBrowserDialog1.Description = "Выберите каталог с сайтом."
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK OrElse FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
        Me.Text = Me.Text & FolderBrowserDialog1.SelectedPath

        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The root node's text is the full selected path and the tree joins node texts with this
        ' system's directory separator, so FullPath of any node below it is an absolute disk path.
        ' Preview, edit, upload and NoIndex all rely on this, and on the tree holding only this site.
        T1.PathSeparator = IO.Path.DirectorySeparatorChar
        T1.Nodes.Clear()
        ' The root's key and text are both the full selected path, and image index 0 marks a
        ' folder; GetDir fills everything below it.
        GetDir(FolderBrowserDialog1.SelectedPath, T1.Nodes.Add(FolderBrowserDialog1.SelectedPath, FolderBrowserDialog1.SelectedPath, 0))
        Me.Cursor = myCursor
        btCheckLocal.Enabled = True
        btCheckInet.Enabled = True
        btSave.Enabled = True
        btSaveIndex.Enabled = True
        btSaveFTP.Enabled = True
        btSetFTP.Enabled = True

    End Sub

    ''' <summary>
    ''' Works depth first: matching files of StartPath are added first with image 1, then each
    ''' subfolder as an image 0 node, filled by recursion. Folders are added even with no matching
    ''' files, so filter "*.htm" on a folder holding a.htm, b.css and img\ gives nodes a.htm and
    ''' img.
    ''' </summary>
    Private Sub GetDir(ByVal StartPath As String, ByVal StartNode As TreeNode)
        Dim dirInfo As New System.IO.DirectoryInfo(StartPath)
        Dim fileInfo As IO.FileInfo
        For Each fileInfo In dirInfo.GetFiles(txFilter.Text)
            StartNode.Nodes.Add(fileInfo.Name, fileInfo.Name, 1)
        Next
        Dim dir As IO.DirectoryInfo
        For Each dir In dirInfo.GetDirectories()
            Me.GetDir(dir.FullName, StartNode.Nodes.Add(dir.Name, dir.Name, 0))
        Next
    End Sub

    Private Sub T1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles T1.NodeMouseClick
        T1.SelectedNode = e.Node
        ' Image 1 is the file marker set in GetDir, so only files get ContextMenuStrip1. Setting
        ' SelectedNode here also makes a right-click select and preview the node before a menu
        ' item acts on it.
        If T1.SelectedNode.ImageIndex = 1 Then
            T1.ContextMenuStrip = ContextMenuStrip1
        Else
            T1.ContextMenuStrip = Nothing
        End If

    End Sub


    Private Sub T1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles T1.AfterSelect
        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        ' FullPath is an absolute disk path, so this is a file URI, and DocumentCompleted turns it
        ' back with LocalPath.
        W1.Url = New Uri(e.Node.FullPath)
        Me.Cursor = myCursor

    End Sub

    ' Заголовок, тег keywords и его атрибут content; по ним страница и читается, и правится.
    Private Const TitlePattern As String = "(<title[^>]*>)(.*?)(</title>)"
    ''' <summary>
    ''' Matches the whole meta tag wherever its name attribute sits, quoted or not. The \b keeps
    ''' name="keywordsx" out, while &lt;meta content="a" name=keywords&gt; still matches.
    ''' </summary>
    Private Const KeyPattern As String = "<meta\s[^>]*name\s*=\s*[""']?keywords\b[^>]*>"
    ''' <summary>
    ''' Only quoted values match, and group 2 stops at the first quote of either kind, so
    ''' content="it's" gives "it".
    ''' </summary>
    Private Const ContentPattern As String = "(content\s*=\s*[""'])([^""']*)([""'])"
    ''' <summary>
    ''' Needs whitespace or &gt; right after "head", so &lt;header&gt; does not match.
    ''' </summary>
    Private Const HeadPattern As String = "<head(\s[^>]*)?>"

    Private Sub W1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        ' The page is read from the file that was loaded; a folder gives an empty analysis.
        Dim Text As String = ""
        If IO.File.Exists(e.Url.LocalPath) Then
            Dim sr As New IO.StreamReader(e.Url.LocalPath)
            Text = sr.ReadToEnd()
            sr.Close()
        End If

        ' A failed match gives an empty group, so a missing title shows as "". Singleline lets a
        ' title span lines, and the lazy .*? stops at the first </title>.
        txTitle.Text = Regex.Match(Text, TitlePattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(2).Value
        ' First finds the keywords tag, then the content value inside it; if either is missing,
        ' the result is "".
        txKey.Text = Regex.Match(Regex.Match(Text, KeyPattern, RegexOptions.IgnoreCase).Value, ContentPattern, RegexOptions.IgnoreCase).Groups(2).Value

        ' Ссылки, приведенные к полному адресу относительно страницы, как это делает браузер.
        DT1.Clear()
        Dim Link As Uri = Nothing
        ' The three alternatives cover double-quoted, single-quoted and unquoted href values. Only
        ' one group captures, so joining all three gives the value.
        For Each M As Match In Regex.Matches(Text, "<a\s[^>]*href\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase)
            If Uri.TryCreate(e.Url, M.Groups(1).Value & M.Groups(2).Value & M.Groups(3).Value, Link) Then
                DT1.Rows.Add(False, Link.ToString)
            End If
        Next

        ' Слова текста страницы без тегов и их количество.
        DT2.Clear()
        DT2.BeginLoadData()
        Dim Words As New Dictionary(Of String, OneWords)
        ' Tags become spaces so words on either side do not merge, and entities are decoded
        ' afterwards. [^\W\d_]+ takes runs of letters only, Cyrillic included, so "H2O" counts as
        ' "H" and "O". The counting is case-sensitive.
        For Each M As Match In Regex.Matches(System.Net.WebUtility.HtmlDecode(Regex.Replace(Text, "<[^>]*>", " ")), "[^\W\d_]+")
            If Words.ContainsKey(M.Value) Then
                ' OneWords is a structure, so the count is raised by storing a new value, not by
                ' changing the stored one.
                Words(M.Value) = New OneWords(Words(M.Value).Num + 1, M.Value)
            Else
                Words.Add(M.Value, New OneWords(1, M.Value))
            End If
        Next
        For Each OneWord As OneWords In Words.Values
            DT2.Rows.Add(OneWord.Num, OneWord.Words)
        Next
        DT2.EndLoadData()
    End Sub

    Private Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only file nodes (image 1) can be saved.
        If T1.SelectedNode Is Nothing OrElse Not T1.SelectedNode.ImageIndex = 1 Then
            Exit Sub
        End If

        Dim sr As New IO.StreamReader(T1.SelectedNode.FullPath)
        Dim Text As String = sr.ReadToEnd()
        sr.Close()

        ' Заменяется только текст заголовка и content тега keywords; чего нет, то добавляется в <head>.
        If Regex.IsMatch(Text, TitlePattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
            ' A MatchEvaluator inserts txTitle.Text literally, so a "$1" typed by the user is not
            ' read as a substitution. Every title in the file is replaced.
            Text = Regex.Replace(Text, TitlePattern, Function(M) M.Groups(1).Value & txTitle.Text & M.Groups(3).Value, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Else
            ' Without a <head> tag nothing matches, and the title is not added.
            Text = Regex.Replace(Text, HeadPattern, Function(M) M.Value & "<title>" & txTitle.Text & "</title>", RegexOptions.IgnoreCase)
        End If
        If Regex.IsMatch(Text, KeyPattern, RegexOptions.IgnoreCase) Then
            ' Inside each keywords tag only the quoted content value changes; a tag without one is
            ' left as it was.
            Text = Regex.Replace(Text, KeyPattern, Function(M) Regex.Replace(M.Value, ContentPattern, Function(C) C.Groups(1).Value & txKey.Text & C.Groups(3).Value, RegexOptions.IgnoreCase), RegexOptions.IgnoreCase)
        Else
            Text = Regex.Replace(Text, HeadPattern, Function(M) M.Value & "<meta name=""keywords"" content=""" & txKey.Text & """>", RegexOptions.IgnoreCase)
        End If

        ' Overwrites the whole file with the edited text.
        Dim sw As New IO.StreamWriter(T1.SelectedNode.FullPath)
        sw.Write(Text)
        sw.Close()
        ' Red marks a page changed here and not yet uploaded, as Edit does.
        T1.SelectedNode.ForeColor = Color.Red
    End Sub


    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckForIllegalCrossThreadCalls = False

        ' G1
        DT1.Columns.Add("Check", Type.GetType("System.Boolean"))
        DT1.Columns.Add("Link", Type.GetType("System.String"))
        G1.DataSource = DT1
        ' The grid shows DefaultView, so links appear sorted alphabetically.
        DT1.DefaultView.Sort = "Link"
        G1.Columns("Check").Width = 50
        ' Check values come only from the two check buttons.
        G1.Columns("Check").ReadOnly = True
        G1.Columns("Link").ReadOnly = True
        G1.AllowUserToAddRows = False
        G1.AllowUserToDeleteRows = False
        G1.RowHeadersVisible = False
        G1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' G2
        DT2.Columns.Add("Kol", Type.GetType("System.Int32"))
        DT2.Columns.Add("Word", Type.GetType("System.String"))
        G2.DataSource = DT2
        DT2.DefaultView.Sort = "Kol DESC"

        G2.Columns("Kol").Width = 50
        G2.Columns("Kol").ReadOnly = True
        G2.Columns("Word").ReadOnly = True
        G2.AllowUserToAddRows = False
        G2.AllowUserToDeleteRows = False
        G2.RowHeadersVisible = False
        G2.SelectionMode = DataGridViewSelectionMode.CellSelect
        G2.ContextMenuStrip = ContextMenuStrip2

    End Sub

    Private Sub btCheckLocal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCheckLocal.Click
        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        For Each DR As DataRow In DT1.Rows
            If DR("Link").ToString.StartsWith("file:///") Then
                If IO.File.Exists(New Uri(DR("Link").ToString).LocalPath) Then
                    DR("Check") = True
                End If
            End If
        Next
        Me.Cursor = myCursor

    End Sub

    ''' <summary>
    ''' Ties each thread and its CheckLink to the row, so the result can be written back after the
    ''' wait.
    ''' </summary>
    Friend Structure OneProcess
        Dim Process As System.Threading.Thread
        Dim Checklink As CheckLink
        Dim DataRow As System.Data.DataRow
        Public Sub New(ByVal CheckLinkClass As CheckLink, ByVal ProcessClass As System.Threading.Thread, ByVal DataRowClass As System.Data.DataRow)
            Process = ProcessClass
            Checklink = CheckLinkClass
            DataRow = DataRowClass
        End Sub
    End Structure


    Private Sub btCheckInet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCheckInet.Click
        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ErrMsg.Text = "Сайты, не ответившие в течении 10 секунд, считаются несуществующими."
        ProgressBar1.Visible = True
        Me.Refresh()

        Dim ProcessList As List(Of OneProcess) = New List(Of OneProcess)

        For Each DR As DataRow In DT1.Rows
            If DR("Link").ToString.StartsWith("http://") Then
                ' The 10000 ms timeout matches the message shown above.
                Dim CheckLinkClass As New CheckLink(New Uri(DR("Link").ToString), 10000)
                Dim ProcessClass As New System.Threading.Thread(AddressOf CheckLinkClass.GoLink)
                ProcessList.Add(New OneProcess(CheckLinkClass, ProcessClass, DR))
                ProcessClass.Start()
            End If
        Next

        ' Blocks the UI thread for ProgressBar1.Step + 1 seconds: Step 10 gives 11 s, just past
        ' the request timeout. The threads are not joined, so a link whose flag is still False by
        ' then stays unchecked.
        For i As Integer = 0 To ProgressBar1.Step
            Thread.Sleep(1000)
            ProgressBar1.PerformStep()
            Me.Refresh()
        Next

        For Each OneProc As OneProcess In ProcessList
            If OneProc.Checklink.URL_IsPresent Then
                OneProc.DataRow("Check") = True
            End If
        Next

        ProcessList.Clear()
        ProgressBar1.Visible = False
        ErrMsg.Text = ""
        Me.Cursor = myCursor
    End Sub

    Private Sub cmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmEdit.Click
        ' Process.Start does not wait for Notepad to close, so the node turns red as soon as the
        ' editor opens.
        Process.Start("Notepad.exe", T1.SelectedNode.FullPath)
        T1.SelectedNode.ForeColor = Color.Red
    End Sub

    Private Sub cmNoRobot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmNoRobot.Click

        ' Closes the menu first so it does not stay on screen during the file work.
        ContextMenuStrip1.Close()
        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Dim ListNoRobot As New List(Of String)
        Dim ListNoRobotFile As System.IO.StreamWriter
        Dim ListNoRobotReader As System.IO.StreamReader
        Dim TempString As String

        ListNoRobot.Clear()

        ' Only lines starting with "Disallow:" are kept, without the spaces around the path. The
        ' file is then rewritten whole under a single "User-agent: *".
        If IO.File.Exists(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "robots.txt")) Then
            ListNoRobotReader = New System.IO.StreamReader(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "robots.txt"))
            Do Until ListNoRobotReader.EndOfStream
                TempString = ListNoRobotReader.ReadLine
                ' Matching is case-sensitive at the start of the line, so "  Disallow: /x" or
                ' "disallow: /x" is dropped.
                If TempString.StartsWith("Disallow:") Then
                    ListNoRobot.Add(TempString.Replace("Disallow:", "").Trim())
                End If
            Loop
            ListNoRobotReader.Close()
        End If

        ' Builds the path relative to the site root: C:\site\a\p.htm gives \a\p.htm, compared as
        ' /a/p.htm. The stored backslash form is turned into slashes when written, so entries are
        ' not duplicated.
        If Not ListNoRobot.Contains(T1.SelectedNode.FullPath.Replace(FolderBrowserDialog1.SelectedPath, "").Replace("\", "/")) Then
            ListNoRobot.Add(T1.SelectedNode.FullPath.Replace(FolderBrowserDialog1.SelectedPath, ""))
        End If
        ' Creates robots.txt if it is missing, otherwise replaces its contents.
        ListNoRobotFile = New System.IO.StreamWriter(IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "robots.txt"))
        ListNoRobotFile.WriteLine("User-agent: *")

        For Each Element As String In ListNoRobot
            ListNoRobotFile.WriteLine("Disallow: " & Element.Replace("\", "/"))
        Next
        ListNoRobotFile.Close()


        Me.Cursor = myCursor

    End Sub

    Private Sub btSetFTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSetFTP.Click
        Dim LoginForm As New LoginFTP
        LoginForm.ShowDialog()
    End Sub

    Private Sub btSaveFTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSaveFTP.Click

        If T1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        If Not T1.SelectedNode.ImageIndex = 1 Then
            Exit Sub
        End If

        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The upload runs on its own thread, so the wait cursor covers only the thread start.
        Dim TempUp As UploadFileToFTP_and_CheckTreeNode = New UploadFileToFTP_and_CheckTreeNode(Me, T1.SelectedNode.FullPath, FolderBrowserDialog1.SelectedPath, T1.SelectedNode)
        Dim TempThread As Thread = New Thread(AddressOf TempUp.GO)
        TempThread.Start()

        Me.Cursor = myCursor

    End Sub

    Private Sub btSaveIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSaveIndex.Click
        Dim myCursor As Cursor
        myCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The same upload path sends robots.txt from the site root, with no node to mark.
        Dim TempUp As UploadFileToFTP_and_CheckTreeNode = New UploadFileToFTP_and_CheckTreeNode(Me, IO.Path.Combine(FolderBrowserDialog1.SelectedPath, "robots.txt"), FolderBrowserDialog1.SelectedPath)
        Dim TempThread As Thread = New Thread(AddressOf TempUp.GO)
        TempThread.Start()

        Me.Cursor = myCursor

    End Sub

    ''' <summary>
    ''' Word-and-count pair stored in the dictionary while DT2 is rebuilt.
    ''' </summary>
    Friend Structure OneWords
        Dim Num As Integer
        Dim Words As String
        Public Sub New(ByVal a_Num As Integer, ByVal a_Words As String)
            Num = a_Num
            Words = a_Words
        End Sub
    End Structure

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' An empty grid has no current row.
        If G2.CurrentRow IsNot Nothing Then Clipboard.SetText(G2.CurrentRow.Cells("Word").Value.ToString)
    End Sub


    ''' <summary>
    ''' Makes one request per instance; GoLink runs on its own thread and reports only through
    ''' URL_IsPresent.
    ''' </summary>
    Friend Class CheckLink
        Private Request1 As System.Net.WebRequest
        Private Response1 As System.Net.WebResponse
        Public URL_IsPresent As Boolean = False

        Public Sub GoLink()
            Try
                ' A timeout throws WebException, and so does an HTTP error status, so both leave
                ' the flag False. Redirects are followed, so a redirect ending in a 200 page
                ' counts as present.
                Response1 = Request1.GetResponse
            Catch ex As System.Net.WebException
                Exit Sub
            End Try

            If CType(Response1, System.Net.HttpWebResponse).StatusCode = Net.HttpStatusCode.OK Then
                URL_IsPresent = True
            End If
            ' Closing the response frees its connection for the other checks.
            Response1.Close()

        End Sub

        Public Sub New(ByVal URL As Uri, ByVal TimeOut As Integer)
            Request1 = Net.WebRequest.Create(URL)
            ' The timeout is in milliseconds and applies to GetResponse.
            Request1.Timeout = TimeOut
        End Sub

    End Class

End Class
