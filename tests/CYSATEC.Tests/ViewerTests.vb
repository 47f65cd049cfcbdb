Imports CYSATEC
Imports Xunit

''' <summary>
''' The viewer tools: zoom, select area with snapshot and copy text, find, print, page mode and
''' panning, through frmMain's commands and the viewer's own mouse events.
''' </summary>
Public Class ViewerTests

    ' At 100 % a point of the page is a pixel, and the page stands 20 pixels in from the corner.
    ' Page 9 of the sample book has its second line ("The pilot joins ...") between y 90 and 102.
    Private Const PAGE_GAP As Integer = 20

    Private Shared Sub Drag(ByVal axViewer As AxXpdfViewer.AxXpdfViewer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Raise(axViewer, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Raise(axViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x2, y2, 0))
        Raise(axViewer, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
    End Sub

    ' How far the viewer's view has moved right of and down from the page's corner: the viewer shows no number of it.
    Private Shared Function ScrollX(ByVal axViewer As AxXpdfViewer.AxXpdfViewer) As Integer
        Return CInt(PrivateField(axViewer, "m_iScrollX").GetValue(axViewer))
    End Function

    Private Shared Function ScrollY(ByVal axViewer As AxXpdfViewer.AxXpdfViewer) As Integer
        Return CInt(PrivateField(axViewer, "m_iScrollY").GetValue(axViewer))
    End Function

    ' Opens the book at page 9 with the line "The pilot joins ..." selected in Select Area mode.
    Private Shared Function SelectSecondLineOfPage9(ByRef objLogic As clsLogic) As frmMain
        Dim frm As frmMain = OpenBook(objLogic)

        frm.AxXpdfViewerMain.currentPage = 9
        frm.c1CmdLinkSelectArea.PerformClick()
        Drag(frm.AxXpdfViewerMain, PAGE_GAP + 60, PAGE_GAP + 92, PAGE_GAP + 500, PAGE_GAP + 100)
        Return frm
    End Function

    Private Shared Function SaidByNextDialog() As Func(Of String)
        Dim strSaid As String = Nothing
        AnswerNextDialog(Sub(dlg As Form)
                             strSaid = MessageText(dlg)
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        Return Function() strSaid
    End Function

    <Fact>
    Public Sub ZoomCommandsZoomTheViewer()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = frm.AxXpdfViewerMain

        frm.c1cmdLinkZoom200.PerformClick()
        Assert.Equal(200, axViewer.zoom)
        frm.c1cmdLinkZoomIn.PerformClick()
        Assert.Equal(400, axViewer.zoom)
        frm.c1cmdLinkZoomOut.PerformClick()
        frm.c1cmdLinkZoomOut.PerformClick()
        Assert.Equal(150, axViewer.zoom)
        frm.c1cmdLinkZoomFitWidth.PerformClick()
        Assert.Equal(-2, axViewer.zoom)
        frm.c1cmdLinkZoomFitPage.PerformClick()
        Assert.Equal(-1, axViewer.zoom)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ZoomStepsStopAtTheirLimitsAndGoOnFromAFitMode()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = frm.AxXpdfViewerMain

        frm.c1cmdLinkZoom800.PerformClick()
        frm.c1cmdLinkZoomIn.PerformClick()
        Assert.Equal(800, axViewer.zoom)
        frm.c1cmdLinkZoom25.PerformClick()
        frm.c1cmdLinkZoomOut.PerformClick()
        Assert.Equal(25, axViewer.zoom)

        ' The fit modes follow the window: a page 612 points wide fills 612 pixels at 100 %.
        axViewer.Dock = DockStyle.None
        axViewer.Size = New Size(612 + 2 * PAGE_GAP, 300)
        frm.c1cmdLinkZoomFitWidth.PerformClick()
        Assert.Equal(100, CInt(axViewer.zoomPercent))
        frm.c1cmdLinkZoomFitPage.PerformClick()
        Assert.Equal(CInt(260 * 100 / 792), CInt(axViewer.zoomPercent))
        frm.c1cmdLinkZoomIn.PerformClick()
        Assert.Equal(50, axViewer.zoom)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ASelectedAreaGivesItsTextItsPictureAndItsZoom()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = SelectSecondLineOfPage9(objLogic)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = frm.AxXpdfViewerMain

        Clipboard.Clear()
        frm.c1cmdLinkCopyText.PerformClick()
        Assert.Equal("The pilot joins the bridge team and advises the master.", Clipboard.GetText())
        frm.c1cmdLinkSnapshot.PerformClick()
        Assert.True(Clipboard.ContainsImage())

        axViewer.Dock = DockStyle.None
        axViewer.Size = New Size(880, 600)
        frm.c1cmdLinkZoomToRect.PerformClick()
        Assert.Equal(200, axViewer.zoom)
        Assert.Equal(9, axViewer.currentPage)
        Assert.Equal(120, ScrollX(axViewer))

        ' Select Area again ends the mode: the viewer sends its mouse events to the program again.
        frm.c1CmdLinkSelectArea.PerformClick()
        Assert.False(frm.c1CmdSelectArea.Checked)
        Assert.True(axViewer.enableMouseEvents)
        Assert.True(axViewer.enableMouseMoveEvents)
        Assert.Equal(&H7FFF, axViewer.enableMouseBtnEvents)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SnapshotCopyTextAndZoomToRectNeedAnAreaWithText()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim fnSaid As Func(Of String)

        Clipboard.SetText("before")
        For Each objLink As C1.Win.C1Command.C1CommandLink In {frm.c1cmdLinkSnapshot, frm.c1cmdLinkCopyText, frm.c1cmdLinkZoomToRect}
            fnSaid = SaidByNextDialog()
            objLink.PerformClick()
            Assert.StartsWith("Please select an area first", fnSaid())
        Next
        Assert.Equal(100, frm.AxXpdfViewerMain.zoom)

        ' An area below the text of the page holds no words.
        frm.c1CmdLinkSelectArea.PerformClick()
        Drag(frm.AxXpdfViewerMain, PAGE_GAP + 60, PAGE_GAP + 400, PAGE_GAP + 300, PAGE_GAP + 500)
        fnSaid = SaidByNextDialog()
        frm.c1cmdLinkCopyText.PerformClick()
        Assert.Equal("There is no text in the selected area.", fnSaid())
        Assert.Equal("before", Clipboard.GetText())

        ' A tab change forgets the area.
        Raise(frm.tabMain, "OnClick", EventArgs.Empty)
        fnSaid = SaidByNextDialog()
        frm.c1cmdLinkCopyText.PerformClick()
        Assert.StartsWith("Please select an area first", fnSaid())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FindGoesForwardAndBackThroughThePagesAndWraps()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim lstPages As New List(Of Integer)

        ' "pilot" stands in the contents (Pilotage) on page 3, three times on page 9, three on 10.
        frm.txtFind.Text = "pilot"
        For iCtr As Integer = 1 To 8
            frm.c1cmdLinkFindNext.PerformClick()
            lstPages.Add(frm.AxXpdfViewerMain.currentPage)
        Next
        Assert.Equal({3, 9, 9, 9, 10, 10, 10, 3}, lstPages.ToArray())
        frm.c1cmdLinkFindPrev.PerformClick()
        Assert.Equal(10, frm.AxXpdfViewerMain.currentPage)
        frm.c1cmdLinkFindPrev.PerformClick()
        frm.c1cmdLinkFindPrev.PerformClick()
        frm.c1cmdLinkFindPrev.PerformClick()
        Assert.Equal(9, frm.AxXpdfViewerMain.currentPage)
        Assert.Equal("5 of 8", frm.txtPgNum.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FindSaysWhenTheTextIsMissingOrEmpty()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim fnSaid As Func(Of String)

        frm.AxXpdfViewerMain.currentPage = 6
        frm.txtFind.Text = "iceberg"
        fnSaid = SaidByNextDialog()
        frm.c1cmdLinkFindNext.PerformClick()
        Assert.Equal("'iceberg' was not found in this document.", fnSaid())
        frm.txtFind.Text = "  "
        fnSaid = SaidByNextDialog()
        frm.c1cmdLinkFindPrev.PerformClick()
        Assert.Equal("Please type the text to find in the Find box.", fnSaid())
        Assert.Equal(6, frm.AxXpdfViewerMain.currentPage)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PrintSendsTheAnnexDocumentToThePrinterChosen()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "cysatec-print-" & Guid.NewGuid.ToString("N") & ".ps")
        Dim iPagesOffered As Integer

        frm.tabMain.SelectedTab = frm.tabPgeChecklist2
        ClickRow(frm.ugrdAnnexB, 1)
        Raise(frm.ugrdAnnexB, "OnClick", EventArgs.Empty)

        ' The dialog offers the document's two pages; the test prints to a file of the printer's.
        frm.PrintDialog1.PrinterSettings.PrintFileName = strFile
        AnswerNextDialog(Sub(dlg As Form)
                             iPagesOffered = frm.PrintDialog1.PrinterSettings.ToPage
                             For Each chk As CheckBox In AllControls(Of CheckBox)(dlg)
                                 If chk.Text.Replace("&", "") = "Print to file" Then chk.Checked = True
                             Next
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        frm.c1cmdLinkPrint.PerformClick()
        Assert.Equal(2, iPagesOffered)
        Assert.True(IO.File.Exists(strFile))
        Assert.Contains("%%Pages: 2", IO.File.ReadAllText(strFile))
        IO.File.Delete(strFile)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PageModeTogglesAndADragScrollsThePage()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = frm.AxXpdfViewerMain

        frm.c1CmdLinkTogglePageMode.PerformClick()
        Assert.False(axViewer.continuousMode)
        frm.c1CmdLinkTogglePageMode.PerformClick()
        Assert.True(axViewer.continuousMode)

        ' The mouse goes 10 pixels left and 20 down from where it went down; the page follows it.
        Raise(axViewer, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 300, 0))
        Raise(axViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 290, 320, 0))
        Assert.Equal(10, ScrollX(axViewer))
        Assert.Equal(-20, ScrollY(axViewer))
        Raise(axViewer, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 290, 320, 0))
        Raise(axViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 280, 340, 0))
        Assert.Equal(10, ScrollX(axViewer))

        ' A slow drag from the top of page 2, three moves of 10 left and 20 down each: the page goes
        ' with the hand, 30 and 60 in all, into the end of page 1 (792 pixels high, 20 between pages).
        axViewer.currentPage = 2
        Raise(axViewer, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 300, 0))
        For iCtr As Integer = 1 To 3
            Raise(axViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 300 - 10 * iCtr, 300 + 20 * iCtr, 0))
        Next
        Assert.Equal(1, axViewer.currentPage)
        Assert.Equal(10 + 30, ScrollX(axViewer))
        Assert.Equal(792 + PAGE_GAP - 60, ScrollY(axViewer))
        frm.Dispose()
    End Sub

    <Theory>
    <InlineData(90, -20, -10)>
    <InlineData(180, -10, 20)>
    <InlineData(270, 20, 10)>
    Public Sub ADragScrollsAlongTheAxesOfTheRotatedPage(ByVal iRotate As Integer, ByVal iScrollX As Integer, ByVal iScrollY As Integer)
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = frm.AxXpdfViewerMain

        PrivateField(axViewer, "m_iRotate").SetValue(axViewer, iRotate)
        Raise(axViewer, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 300, 0))
        Raise(axViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 290, 320, 0))
        Assert.Equal(iScrollX, ScrollX(axViewer))
        Assert.Equal(iScrollY, ScrollY(axViewer))
        frm.Dispose()
    End Sub

End Class
