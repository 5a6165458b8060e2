''' <summary>
''' These tests drive the Main form the way a user would. Each opens a temporary site folder through
''' OpenSite, selects tree nodes, clicks buttons or menu items, and then checks the tree, the two
''' grids, the text boxes and the files on disk. G1 lists the selected page's links with a Check
''' column, and G2 lists its words with their counts in Kol. Both grids are read through the
''' DataTable behind them, so row order on screen does not matter unless a test uses grid rows
''' directly. Tests that need HTTP start a local python server and kill it in Finally, and
''' FormTests.Dispose closes every form afterwards.
''' </summary>
Public Class MainTests
    Inherits FormTests

    ''' <summary>
    ''' Home links to sub/b.htm, an external page, and none.htm (which does not exist, and whose
    ''' href is unquoted). "сайт" appears three times in the body: twice as link text and once as
    ''' plain text. The test at 425 expects a count of 3, so the keywords attribute is not counted.
    ''' </summary>
    Private Const Home As String = "<html><head><title>Главная</title><meta name=""keywords"" content=""сайт, тест""></head>" & vbLf &
        "<body><a href=""sub/b.htm"">сайт</a> <a href='http://example.com/x.htm'>сайт</a> сайт <a href=none.htm>нет</a></body></html>" & vbLf

    Private Shared Function Rows(ByVal Grid As DataGridView) As DataRow()
        ' Select() with no filter returns every row of the DataTable in table order, independent
        ' of any grid sorting.
        Return DirectCast(Grid.DataSource, DataTable).Select()
    End Function

    <Fact>
    Sub StartsAsMyApplicationStartsIt()
        ' The form is started through MyApplication.Run, as the real program starts it. The timer
        ' inspects Main once it is visible and then closes it, which ends Run.
        Dim App As New Global.SiteChecker.My.MyApplication
        Dim Seen As String = ""
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   Dim Form As Main = App.OpenForms.OfType(Of Main).FirstOrDefault()
                                   If Form Is Nothing OrElse Not Form.Visible Then Exit Sub
                                   T.Stop()
                                   Seen = String.Join(",", Form.G1.Columns.Cast(Of DataGridViewColumn).Select(Function(C) C.Name)) & ";" &
                                          String.Join(",", Form.G2.Columns.Cast(Of DataGridViewColumn).Select(Function(C) C.Name)) & ";" &
                                          Form.T1.ImageList.Images.Count & ";" & (Form.Icon IsNot Nothing)
                                   Form.Close()
                               End Sub
            T.Start()
            App.Run(New String() {})
        End Using
        ' The expected value lists the G1 columns, then the G2 columns, the size of the tree's
        ' image list, and whether the form has an icon.
        Assert.Equal("Check,Link;Kol,Word;3;True", Seen)
    End Sub

    <Fact>
    Sub OpenLocalListsFoldersAndMatchingFiles()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Page(Root, "b.txt", "x")
        Page(Root, "sub/c.html", "x")
        Directory.CreateDirectory(Path.Combine(Root, "empty"))
        Dim Form As Main = OpenSite(Root)

        Dim Top As TreeNode = Form.T1.Nodes(0)
        Assert.Equal(Root, Top.Text)
        ' b.txt is left out while the empty folder is kept. Both sides are sorted because the
        ' tree's own order is not asserted.
        Assert.Equal({"a.htm", "sub", "empty"}.OrderBy(Function(S) S), Top.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).OrderBy(Function(S) S))
        ' Image index 1 marks pages, for .htm and .html alike, and index 0 marks folders.
        Assert.Equal(1, Top.Nodes("a.htm").ImageIndex)
        Assert.Equal(0, Top.Nodes("sub").ImageIndex)
        Assert.Equal(1, Top.Nodes("sub").Nodes("c.html").ImageIndex)
        Assert.True({Form.btSave, Form.btSetFTP, Form.btSaveFTP, Form.btCheckLocal, Form.btCheckInet, Form.btSaveIndex}.All(Function(B) B.Enabled))

        ' Cancel keeps the open site as it is; another folder replaces it.
        Dim Title As String = Form.Text
        ' Cancelling the folder dialog must leave both the tree and the window title as they were.
        Using OnDialog(Sub(Dialog) Dialog.CancelButton.PerformClick())
            Form.btOpen.PerformClick()
        End Using
        Assert.Equal({Root, Title}, {Form.T1.Nodes.Cast(Of TreeNode).Single().Text, Form.Text})
        Dim Other As String = NewFolder()
        ' Passing the existing Form reopens a site in the same window instead of creating a new
        ' one.
        OpenSite(Other, Form)
        Assert.Equal(Other, Form.T1.Nodes.Cast(Of TreeNode).Single().Text)
    End Sub

    <Fact>
    Sub SelectingAPageAnalysesIt()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Dim Form As Main = OpenSite(Root)
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")

        Assert.Equal("Главная", Form.txTitle.Text)
        Assert.Equal("сайт, тест", Form.txKey.Text)
        Assert.Equal({"file://" & Root & "/none.htm", "file://" & Root & "/sub/b.htm", "http://example.com/x.htm"}, Rows(Form.G1).Select(Function(R) R("Link").ToString).OrderBy(Function(S) S))
        ' Selecting a page only analyses it; no link is ticked until one of the check buttons
        ' runs.
        Assert.All(Rows(Form.G1), Sub(R) Assert.False(CBool(R("Check"))))
        Assert.Equal(3, Rows(Form.G2).Single(Function(R) R("Word").ToString = "сайт")("Kol"))
        ' The test expects the most frequent word in the first grid row. "сайт", with 3, is the
        ' only word that occurs more than once.
        Assert.Equal("сайт", Form.G2.Rows(0).Cells("Word").Value)
    End Sub

    <Fact>
    Sub AnotherPageReplacesTheAnalysis()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Page(Root, "plain.htm", "<html><body>один <a href=""a.htm"">два</a></body></html>")
        Dim Form As Main = OpenSite(Root)
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("plain.htm")

        ' A page without a title or keywords blanks the boxes rather than keeping the values from
        ' a.htm.
        Assert.Equal("", Form.txTitle.Text)
        Assert.Equal("", Form.txKey.Text)
        Assert.Equal({"file://" & Root & "/a.htm"}, Rows(Form.G1).Select(Function(R) R("Link").ToString))
        ' Only the text "один" and "два" is counted; tag names and the href are not.
        Assert.Equal({"два", "один"}, Rows(Form.G2).Select(Function(R) R("Word").ToString).OrderBy(Function(S) S))
    End Sub

    <Fact>
    Sub SaveLocalWritesTitleAndKeywordsIntoThePage()
        Dim Root As String = NewFolder()
        Dim FileName As String = Page(Root, "a.htm", Home)
        Dim Form As Main = OpenSite(Root)
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
        Form.txTitle.Text = "Новый"
        Form.txKey.Text = "один, два"
        Form.btSave.PerformClick()

        Dim Lines As String() = File.ReadAllLines(FileName)
        Assert.Equal("<html><head><title>Новый</title><meta name=""keywords"" content=""один, два""></head>", Lines(0))
        ' Splitting Home on LF leaves a trailing "" after its final vbLf, which ReadAllLines does
        ' not return, so an empty string is added to compare the lines after the first.
        Assert.Equal(Home.Split(ChrW(10)).Skip(1), Lines.Skip(1).Concat({""}))
        ' A page saved with changes is painted red in the tree.
        Assert.Equal(Color.Red, Form.T1.SelectedNode.ForeColor)
    End Sub

    <Fact>
    Sub SaveLocalAddsAMissingKeywordsTagAndSkipsFolders()
        Dim Root As String = NewFolder()
        Dim FileName As String = Page(Root, "a.htm", "<html><head><title>T</title></head><body>x</body></html>")
        Dim Form As Main = OpenSite(Root)
        ' The root folder node is selected here, so Save must leave every file untouched.
        Form.T1.SelectedNode = Form.T1.Nodes(0)
        Form.txKey.Text = "ключ"
        Form.btSave.PerformClick()
        Assert.Equal("<html><head><title>T</title></head><body>x</body></html>", File.ReadAllText(FileName))

        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
        Form.txKey.Text = "ключ"
        Form.btSave.PerformClick()
        ' The missing keywords tag is inserted directly after <head>, ahead of the existing title.
        Assert.Equal("<html><head><meta name=""keywords"" content=""ключ""><title>T</title></head><body>x</body></html>", File.ReadAllText(FileName))
    End Sub

    <Fact>
    Sub EditOpensTheFileInNotepadAndPaintsTheNodeRed()
        Dim Log As String = Path.Combine(NewFolder(), "notepad.log")
        ' The Notepad stub on PATH writes the path it was given to NOTEPAD_LOG. It runs as a
        ' separate process, hence the WaitFor below.
        Environment.SetEnvironmentVariable("NOTEPAD_LOG", Log)
        Dim Root As String = NewFolder()
        Dim FileName As String = Page(Root, "sub/b.htm", Home)
        Dim Form As Main = OpenSite(Root)
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("sub").Nodes("b.htm")
        Form.cmEdit.PerformClick()

        Assert.True(WaitFor(Function() File.Exists(Log)))
        Assert.Equal(FileName, File.ReadAllText(Log).Trim())
        Assert.Equal(Color.Red, Form.T1.SelectedNode.ForeColor)
    End Sub

    <Fact>
    Sub NoIndexKeepsOneDisallowLinePerPage()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Page(Root, "sub/c d.htm", Home)
        Page(Root, "robots.txt", "User-agent: *" & vbLf & "Disallow: /old page.htm" & vbLf)
        Dim Form As Main = OpenSite(Root)
        ' c d.htm is selected twice but must get only one Disallow line. The existing line stays
        ' first, and new lines follow in click order as site-relative paths with the space left as
        ' is.
        For Each Node As TreeNode In {Form.T1.Nodes(0).Nodes("sub").Nodes("c d.htm"), Form.T1.Nodes(0).Nodes("a.htm"), Form.T1.Nodes(0).Nodes("sub").Nodes("c d.htm")}
            Form.T1.SelectedNode = Node
            Form.cmNoRobot.PerformClick()
        Next

        Assert.Equal({"User-agent: *", "Disallow: /old page.htm", "Disallow: /sub/c d.htm", "Disallow: /a.htm"}, File.ReadAllLines(Path.Combine(Root, "robots.txt")))
    End Sub

    <Fact>
    Sub CheckLocalTicksLinksToExistingFiles()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Page(Root, "sub/b.htm", "x")
        Dim Form As Main = OpenSite(Root)
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
        Form.btCheckLocal.PerformClick()

        ' Only sub/b.htm is ticked: none.htm does not exist, and the http link is not a local
        ' file.
        Assert.Equal({"file://" & Root & "/sub/b.htm"}, Rows(Form.G1).Where(Function(R) CBool(R("Check"))).Select(Function(R) R("Link").ToString))
    End Sub

    <Fact>
    Sub CheckInetTicksOnlyLinksAnswering200()
        Dim Www As String = NewFolder()
        Page(Www, "ok.htm", "ok")
        Dim Port As Integer = FreePort()
        ' Nothing listens on Silent, so its link fails to connect. none.htm gets a 404 from
        ' http.server, leaving ok.htm as the only 200.
        Dim Silent As Integer = FreePort()
        Dim Http As Process = Server("-m http.server --bind 127.0.0.1 {0}", Port, Www)
        Try
            Dim Root As String = NewFolder()
            Page(Root, "a.htm", String.Format("<a href=""http://127.0.0.1:{0}/ok.htm"">1</a><a href=""http://127.0.0.1:{0}/none.htm"">2</a><a href=""http://127.0.0.1:{1}/"">3</a>", Port, Silent))
            Dim Form As Main = OpenSite(Root)
            Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
            Form.btCheckInet.PerformClick()

            ' Links that fail the check stay in the grid; only their Check value differs.
            Assert.Equal(3, Rows(Form.G1).Count)
            Assert.Equal({"http://127.0.0.1:" & Port & "/ok.htm"}, Rows(Form.G1).Where(Function(R) CBool(R("Check"))).Select(Function(R) R("Link").ToString))
        Finally
            Http.Kill()
        End Try
    End Sub

    <Fact>
    Sub CopyPutsTheCurrentWordOnTheClipboard()
        Dim Root As String = NewFolder()
        Page(Root, "a.htm", Home)
        Dim Form As Main = OpenSite(Root)
        ' Copy is clicked first with no page selected and G2 empty, and it must not fail.
        Form.CopyToolStripMenuItem.PerformClick()
        Form.T1.SelectedNode = Form.T1.Nodes(0).Nodes("a.htm")
        ' Row 1 is chosen so the result shows Copy takes the current cell, not the first row.
        Form.G2.CurrentCell = Form.G2.Rows(1).Cells(0)
        Form.CopyToolStripMenuItem.PerformClick()

        Assert.Equal(Form.G2.Rows(1).Cells("Word").Value, Clipboard.GetText())
    End Sub

End Class
