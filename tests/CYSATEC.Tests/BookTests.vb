Imports CYSATEC
Imports Xunit

''' <summary>
''' The jobs of the book: open it, move through its pages and history, its table of contents, the
''' annexes, copy to hard disk and help, through frmMain's own handlers behind the licence check.
''' </summary>
Public Class BookTests

    ' The sample book: pages i-iv, then chapters 1-4 on pages 1, 3, 5 and 7 (PDF pages 5, 7, 9, 11).
    Private Const BOOK_PAGES As Integer = 12

    ''' <summary>
    ''' Checks what opening the book shows: all twelve PDF pages, the page box on the first
    ''' front-matter page "i", four chapter nodes with their section bookmarks, and two rows in each
    ''' annex grid.
    ''' </summary>
    <Fact>
    Public Sub TheBookOpensAtItsFirstPageWithItsContentsAndAnnexes()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim tvwTree As TreeView = FindControl(Of TreeView)(frm.utvTree)
        Dim objChapter As TreeNode

        Assert.Equal(BOOK_PAGES, frm.AxXpdfViewerMain.numPages)
        Assert.Equal("i", frm.txtPgNum.Text)
        Assert.Equal(4, tvwTree.Nodes.Count)
        objChapter = tvwTree.Nodes(2)
        Assert.Equal("3 Pilotage", objChapter.Text)
        Assert.Equal("3.1 Master and pilot exchange", objChapter.Nodes(0).Text)
        Assert.Equal(10, CType(objChapter.Nodes(0).Tag, clsBookmarkData).iPage)
        Assert.Equal(5, CType(objChapter.Nodes(0).Tag, clsBookmarkData).iBookmark)
        ' The Filename column is expected hidden in every annex grid, so a reader sees the titles
        ' while each row still carries the name of the file it stands for.
        For Each objGrid As Infragistics.Win.UltraWinGrid.UltraGrid In {frm.ugrdAnnexA, frm.ugrdAnnexB, frm.ugrdAnnexC}
            Assert.Equal(2, objGrid.Rows.Count)
            Assert.True(objGrid.DisplayLayout.Bands(0).Columns("Filename").Hidden)
        Next
        Assert.Equal("B2 Preparation for Sea", frm.ugrdAnnexB.Rows(1).Cells("Title").Value)
        ' The folder the tests open the book from is expected not to count as running from a CD.
        Assert.False(objLogic.CheckIsRunningFromCD(gPath))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Arabic page n lies on PDF page n + 4, after the four front pages, and the box shows it as "n
    ''' of 8" because 12 − 4 = 8; roman pages show alone. For example, Go To "3" puts the viewer on
    ''' PDF page 7.
    ''' </summary>
    <Fact>
    Public Sub PageButtonsAndTheGoToBoxMoveTheBook()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim strCaption As String = ""

        Raise(frm.cmdFwd, "OnClick", EventArgs.Empty)
        Assert.Equal("ii", frm.txtPgNum.Text)
        Raise(frm.cmdLastPage, "OnClick", EventArgs.Empty)
        Assert.Equal("8 of 8", frm.txtPgNum.Text)
        Raise(frm.cmdBack, "OnClick", EventArgs.Empty)
        Assert.Equal("7 of 8", frm.txtPgNum.Text)
        PressEnter(frm.txtGoTo, "3")
        Assert.Equal(7, frm.AxXpdfViewerMain.currentPage)
        Assert.Equal("3 of 8", frm.txtPgNum.Text)
        frm.txtGoTo.Text = "iv"
        Raise(frm.cmdGoToPage, "OnClick", EventArgs.Empty)
        Assert.Equal("iv", frm.txtPgNum.Text)
        Assert.Equal("", frm.txtGoTo.Text)

        ' The handler is armed before Enter so it answers the "No Such Page" box that page 999
        ' raises; after OK the viewer is expected to stay on PDF page 4, shown as "iv".
        AnswerNextDialog(Sub(dlg As Form)
                             strCaption = dlg.Text
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        PressEnter(frm.txtGoTo, "999")
        Assert.Equal("No Such Page", strCaption)
        Assert.Equal(4, frm.AxXpdfViewerMain.currentPage)
        Assert.Equal("iv", frm.txtPgNum.Text)
        Raise(frm.cmdFirstPage, "OnClick", EventArgs.Empty)
        Assert.Equal("i", frm.txtPgNum.Text)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Visits i, then 1 (PDF page 5), then 5 (PDF page 9). Two steps back return to "1 of 8" and
    ''' then "i", and two steps forward replay the visits up to "5 of 8".
    ''' </summary>
    <Fact>
    Public Sub BackAndForwardReplayThePagesVisited()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        PressEnter(frm.txtGoTo, "1")
        PressEnter(frm.txtGoTo, "5")
        Raise(frm.cmdHistoryBack, "OnClick", EventArgs.Empty)
        Assert.Equal("1 of 8", frm.txtPgNum.Text)
        Raise(frm.cmdHistoryBack, "OnClick", EventArgs.Empty)
        Assert.Equal("i", frm.txtPgNum.Text)
        Raise(frm.cmdHistoryForward, "OnClick", EventArgs.Empty)
        Raise(frm.cmdHistoryForward, "OnClick", EventArgs.Empty)
        Assert.Equal("5 of 8", frm.txtPgNum.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TheContentsTreeGoesToItsPagesExpandsCollapsesAndHides()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim iWidth As Integer = frm.panTree.Width
        Dim tvwTree As TreeView = FindControl(Of TreeView)(frm.utvTree)

        ' A click selects a node of the tree's window; the TreeView raises AfterSelect only once it has one.
        tvwTree.Handle.ToString()
        ' The first section of chapter 2 is expected on PDF page 8, which is arabic page 4 once
        ' the four front pages are counted off.
        tvwTree.SelectedNode = tvwTree.Nodes(1).Nodes(0)
        Assert.Equal(8, frm.AxXpdfViewerMain.currentPage)
        Assert.Equal("4 of 8", frm.txtPgNum.Text)

        ' Expanding and collapsing are checked on every top-level node, not only on the selected
        ' one.
        frm.c1cmdLinkExpandTOC.PerformClick()
        Assert.All(tvwTree.Nodes.Cast(Of TreeNode), Sub(objNode) Assert.True(objNode.IsExpanded))
        frm.c1cmdLinkCollapseTOC.PerformClick()
        Assert.All(tvwTree.Nodes.Cast(Of TreeNode), Sub(objNode) Assert.False(objNode.IsExpanded))

        ' The bookmarks link toggles the tree. Hiding it gives a panel width of 0, and showing it
        ' again must restore the width recorded at the start of the test.
        frm.c1cmdLinkBookmarks.PerformClick()
        Assert.False(objLogic.IsTreeVisible)
        Assert.Equal(0, frm.panTree.Width)
        frm.c1cmdLinkBookmarks.PerformClick()
        Assert.True(objLogic.IsTreeVisible)
        Assert.Equal(iWidth, frm.panTree.Width)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AnAnnexTabShowsItsListAndARowOpensItsDocument()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' The group is collapsed first so the test can see the tab click expand it, to the height
        ' clsLogic computes for the grid, which is tall enough for both rows.
        frm.tabMain.SelectedTab = frm.tabPgeChecklist2
        frm.ugrpAnnexBGrid.Expanded = False
        Raise(frm.tabMain, "OnClick", EventArgs.Empty)
        Assert.True(frm.ugrpAnnexBGrid.Expanded)
        Assert.Equal(objLogic.GetSpaceNeededForGrid(frm.ugrdAnnexB), frm.ugrpAnnexBGrid.Height)
        Assert.True(frm.ugrdAnnexB.Height >= frm.ugrdAnnexB.Rows(0).Height + frm.ugrdAnnexB.Rows(1).Height)

        ' Selecting row 1 and clicking the grid opens that row's document in the annex B viewer.
        ' Annex pages have no front matter, so the box reads "1 of 2", and the list group is
        ' expected to close again.
        ClickRow(frm.ugrdAnnexB, 1)
        Raise(frm.ugrdAnnexB, "OnClick", EventArgs.Empty)
        Assert.Equal(2, frm.AxXpdfViewerAnnexB.numPages)
        Assert.Equal("1 of 2", frm.txtPgNum.Text)
        Assert.False(frm.ugrpAnnexBGrid.Expanded)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CopyToHardDiskCopiesTheBookIntoTheChosenFolder()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        ' A fresh temporary folder for each run keeps files copied earlier from passing the
        ' checks. It is created before the command runs because the folder browser is handed it as
        ' the chosen path.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cysatec-copy-" & Guid.NewGuid.ToString("N"))
        Dim strSaid As String = ""

        IO.Directory.CreateDirectory(strFolder)
        frm.FolderBrowserDialog1.SelectedPath = strFolder
        ' The second answer is registered from inside the first, so it waits for the dialog that
        ' follows the first one's OK. Its caption, the book's title, is what the test checks.
        AnswerNextDialog(Sub(dlg As Form)
                             FindButton(dlg, "OK").PerformClick()
                             AnswerNextDialog(Sub(dlgSaid As Form)
                                                  strSaid = dlgSaid.Text
                                                  FindButton(dlgSaid, "OK").PerformClick()
                                              End Sub)
                         End Sub)
        frm.c1cmdLinkCopyToHD.PerformClick()
        ' The copy is expected to hold the book, the nested annex folders and the program itself.
        Assert.True(IO.File.Exists(IO.Path.Combine(strFolder, "Bridge Procedures Guide.pdf")))
        Assert.True(IO.File.Exists(IO.Path.Combine(strFolder, "Annexes", "Part C Emergency", "C2 Fire.pdf")))
        Assert.True(IO.File.Exists(IO.Path.Combine(strFolder, "CYSATEC.exe")))
        Assert.Equal("Bridge Procedures Guide 4th Ed", strSaid)
        IO.Directory.Delete(strFolder, True)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub HelpOpensTheBooksHelpFile()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        ' The system's opener (xdg-open) is replaced by one that writes down what it was given.
        Dim strBin As String = IO.Path.Combine(IO.Path.GetTempPath(), "cysatec-open-" & Guid.NewGuid.ToString("N"))
        Dim strOpened As String = IO.Path.Combine(strBin, "opened.txt")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")

        IO.Directory.CreateDirectory(strBin)
        ' The fake opener is a shell script that writes its first argument into opened.txt, so the
        ' test can read which path Help passed to it.
        IO.File.WriteAllText(IO.Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & strOpened & """" & vbLf)
        ' Without the execute bit the script could not be run when Help calls xdg-open.
        Diagnostics.Process.Start("chmod", "+x """ & IO.Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        ' The fake folder goes first on PATH so its xdg-open is found before the system's.
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & strPath)
        Try
            frm.c1cmdLinkHelp.PerformClick()
            ' The opener runs as its own process, so the test polls for its output for up to 50 ×
            ' 100 ms, about five seconds, before reading it.
            For iWait As Integer = 1 To 50
                If IO.File.Exists(strOpened) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal(IO.Path.Combine(gPath, "Help.htm"), IO.File.ReadAllText(strOpened).Trim())
        Finally
            ' PATH is restored and the fake folder removed in Finally, so a failed assertion does
            ' not leave later tests using the fake opener.
            Environment.SetEnvironmentVariable("PATH", strPath)
            IO.Directory.Delete(strBin, True)
        End Try
        frm.Dispose()
    End Sub

#Region "Rules"

    <Fact>
    Public Sub RomanNumbersCountTheFrontMatterAndBadInputIsRefused()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim lstCaptions As New List(Of String)
        Dim actAnswer As Action(Of Form) = Sub(dlg As Form)
                                                lstCaptions.Add(dlg.Text)
                                                FindButton(dlg, "OK").PerformClick()
                                            End Sub

        ' RomanToArabic handles subtractive pairs: IX gives 10 − 1 = 9 and xiv gives 10 + 4 = 14.
        ' It returns 0 for text that is not all roman letters, such as "i3".
        Assert.Equal(4, objLogic.RomanToArabic("iv"))
        Assert.Equal(9, objLogic.RomanToArabic("IX"))
        Assert.Equal(14, objLogic.RomanToArabic("xiv"))
        Assert.Equal(0, objLogic.RomanToArabic("i3"))

        ' Roman "iii" lands on PDF page 3, and arabic "2" on PDF page 6, shown as "2 of 8".
        PressEnter(frm.txtPgNum, "iii")
        Assert.Equal(3, frm.AxXpdfViewerMain.currentPage)
        PressEnter(frm.txtPgNum, "2")
        Assert.Equal("2 of 8", frm.txtPgNum.Text)
        ' Roman numbers past the front matter and arabic numbers past the end are no pages.
        AnswerNextDialog(actAnswer)
        PressEnter(frm.txtPgNum, "v")
        AnswerNextDialog(actAnswer)
        PressEnter(frm.txtPgNum, "9")
        Assert.Equal({"No Such Page", "No Such Page"}, lstCaptions)
        Assert.Equal("2 of 8", frm.txtPgNum.Text)
        ' Junk only puts the current page back in the box.
        PressEnter(frm.txtPgNum, "abc")
        Assert.Equal("2 of 8", frm.txtPgNum.Text)
        ' "-1" in the Go To box is expected to leave the viewer on PDF page 6, where "2" put it.
        PressEnter(frm.txtGoTo, "-1")
        Assert.Equal(6, frm.AxXpdfViewerMain.currentPage)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub EachAnnexLetterOpensItsOwnFolder()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        frm.tabMain.SelectedTab = frm.tabPgeChecklist1
        ' Row 0 of annex A opens a two-page document and row 1 of annex C a one-page one, so each
        ' letter's viewer is loaded with a file of its own.
        ClickRow(frm.ugrdAnnexA, 0)
        Raise(frm.ugrdAnnexA, "OnClick", EventArgs.Empty)
        Assert.Equal(2, frm.AxXpdfViewerAnnexA.numPages)
        ' Annex pages have no front matter.
        PressEnter(frm.txtPgNum, "2")
        Assert.Equal("2 of 2", frm.txtPgNum.Text)

        frm.tabMain.SelectedTab = frm.tabPgeChecklist3
        ClickRow(frm.ugrdAnnexC, 1)
        Raise(frm.ugrdAnnexC, "OnClick", EventArgs.Empty)
        Assert.Equal(1, frm.AxXpdfViewerAnnexC.numPages)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TermsOfUseAndTheCopyQuestionAreRememberedBetweenStarts()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        ' A second clsLogic on the same form stands in for the next start of the program: what one
        ' instance saves, the other reads back.
        Dim objNextStart As New clsLogic(frm)

        ' Both flags are saved first as False and then as True, so the checks show the stored
        ' values really carry over between instances rather than matching a default.
        objLogic.IsTermsOfUseViewed = False
        objLogic.IsCopyToHDAsked = False
        objLogic.SaveSearchPrefs(frm)
        objNextStart.GetSearchPrefs(frm)
        Assert.False(objNextStart.IsTermsOfUseViewed)
        Assert.False(objNextStart.IsCopyToHDAsked)

        objLogic.IsTermsOfUseViewed = True
        objLogic.IsCopyToHDAsked = True
        objLogic.SaveSearchPrefs(frm)
        objNextStart.GetSearchPrefs(frm)
        Assert.True(objNextStart.IsTermsOfUseViewed)
        Assert.True(objNextStart.IsCopyToHDAsked)
        frm.Dispose()
    End Sub

#End Region

End Class
