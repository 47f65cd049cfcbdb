Imports CYSATEC
Imports Xunit

''' <summary>
''' The full-text search: the search tab's request, results and cancel, a hit shown in the book,
''' highlighting and its colours, and the search preferences between starts.
''' </summary>
Public Class SearchTests

    ' Searches as the Search button does (without its one-click-a-second guard) and gives the pages.
    Private Shared Function PagesFound(ByVal frm As frmMain, ByVal objLogic As clsLogic, ByVal strTerm As String) As Integer()
        ' The pages come back as ActualPageNum, the viewer's own page number, not the
        ' DisplayPageNum the user sees; in the first test the third row shows "8" but holds 12.
        Dim lstPages As New List(Of Integer)

        frm.txtSearchTerm.Text = strTerm
        ' The rows are read as soon as this call returns, so the tests count on the grid being
        ' filled by then.
        objLogic.GetSearchResults()
        For Each objRow As Infragistics.Win.UltraWinGrid.UltraGridRow In frm.ugrdHitDetails.Rows
            lstPages.Add(CInt(objRow.Cells("ActualPageNum").Value))
        Next
        Return lstPages.ToArray()
    End Function

    ' The context of a result as the grid shows it, with the words in colour in [brackets].
    Private Shared Function MarkedContext(ByVal objRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        Dim strMarked As String = ""
        Dim boolColoured, boolWasColoured As Boolean

        Using rtf As New RichTextBox
            rtf.Rtf = CStr(objRow.Cells("Context").Value)
            For iCtr As Integer = 0 To rtf.TextLength - 1
                rtf.Select(iCtr, 1)
                ' Any colour but black counts as marked, so the check holds for the default red
                ' and for a colour the user picks; ARGB values are compared because Color equality
                ' also weighs how the colour was named.
                boolColoured = rtf.SelectionColor.ToArgb() <> Color.Black.ToArgb()
                ' A bracket goes in only where the colour changes, so each coloured run gets one
                ' pair: for " anchor " the [ comes before the a and the ] before the space after
                ' the r.
                If boolColoured <> boolWasColoured Then strMarked &= If(boolColoured, "[", "]")
                strMarked &= rtf.Text(iCtr)
                boolWasColoured = boolColoured
            Next
        End Using
        ' A run that reaches the last letter has no later change to close it, so its bracket is
        ' added here.
        Return strMarked & If(boolWasColoured, "]", "")
    End Function

    <Fact>
    Public Sub ASearchListsThePagesWithTheHitWordsInTheGridColour()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)
        Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand

        frm.optAnyWords.Checked = True
        frm.txtSearchTerm.Text = "pilot anchor"
        ' The click goes through the button's own handler, unlike PagesFound, so the status text
        ' and the button's caption are checked as a user would see them.
        Raise(frm.cmdDoSearch, "OnClick", EventArgs.Empty)
        Assert.Equal("3 page(s) found for: pilot anchor - double-click a page to show it", frm.lblSearchStatus.Text)
        Assert.Equal("Search", frm.cmdDoSearch.Text)
        Assert.Equal(3, frm.UltraGrid1.Rows.Count)
        Assert.Equal({"5", "6", "8"}, frm.ugrdHitDetails.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(r) CStr(r.Cells("DisplayPageNum").Value)).ToArray())
        ' The third row shows page "8" but is page 12 of the viewer, so the two page columns must
        ' not be mixed up.
        Assert.Equal(12, frm.ugrdHitDetails.Rows(2).Cells("ActualPageNum").Value)
        ' Red, the default highlight colour, must be in the RTF colour table of the context.
        Assert.Contains("\red255\green0\blue0", CStr(frm.ugrdHitDetails.Rows(2).Cells("Context").Value))
        ' Both "Anchor" and "anchor" are marked, so the match ignores case.
        Assert.Equal("4.1 [Anchor] watch At [anchor] the officer checks the position every hour.", MarkedContext(frm.ugrdHitDetails.Rows(2)))
        objBand = frm.ugrdHitDetails.DisplayLayout.Bands(0)
        Assert.True(objBand.Columns("ActualPageNum").Hidden)
        Assert.Equal("Summary", objBand.Columns("Context").Header.Caption)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub EachModeMakesItsRequest()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' Stemming is off, so only the exact word forms count and the proximity limits below are
        ' exact.
        frm.chkStemming.Checked = False
        frm.optNear.Checked = True
        ' With proximity 1 nothing is found, with 2 page 10 is, in either word order, so the two
        ' words stand two apart there.
        frm.cboProximity.Text = "1"
        Assert.Empty(PagesFound(frm, objLogic, "master pilot"))
        frm.cboProximity.Text = "2"
        Assert.Equal({10}, PagesFound(frm, objLogic, "master pilot"))
        Assert.Equal({10}, PagesFound(frm, objLogic, "pilot master"))

        frm.optExactPhrase.Checked = True
        Assert.Equal({10}, PagesFound(frm, objLogic, "pilot card"))
        ' An exact phrase keeps its word order: "card pilot" finds nothing where "pilot card"
        ' finds page 10.
        Assert.Empty(PagesFound(frm, objLogic, "card pilot"))

        ' Any Word takes "and" as a word, Expert as an operator.
        frm.optAnyWords.Checked = True
        ' "pilot" alone gives pages 9 and 10, so the five other pages come from the word "and".
        Assert.Equal({4, 6, 7, 8, 9, 10, 12}, PagesFound(frm, objLogic, "pilot and"))
        frm.optExpert.Checked = True
        ' In Expert mode AND keeps only the pages that hold both words.
        Assert.Equal({9, 10}, PagesFound(frm, objLogic, "pilot and master"))
        Assert.Equal({12}, PagesFound(frm, objLogic, "(pilot OR anchor) AND hour"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub OptionsWidenTheWordsMatchedButNotInExpertMode()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        frm.optExactPhrase.Checked = True
        ' Each option is turned on alone and off again after, so each result shows what that one
        ' option adds.
        frm.chkStemming.Checked = False
        Assert.Empty(PagesFound(frm, objLogic, "joined"))
        frm.chkStemming.Checked = True
        ' Page 9 holds "The pilot joins ...", so stemming brings "joined" to "joins".
        Assert.Equal({9}, PagesFound(frm, objLogic, "joined"))
        frm.chkStemming.Checked = False

        frm.chkPhonic.Checked = True
        Assert.Equal({9, 10}, PagesFound(frm, objLogic, "pylot"))
        frm.chkPhonic.Checked = False
        frm.chkSynonym.Checked = True
        Assert.Equal({4, 5, 9, 10}, PagesFound(frm, objLogic, "captain"))
        frm.chkSynonym.Checked = False

        ' "pxlxt" is two letters away from "pilot".
        frm.chkFuzzy.Checked = True
        frm.cboFuzziness.Text = "1"
        ' "pxlxt" changes two letters of "pilot", so a fuzziness of 1 is too small and 2 finds
        ' both pilot pages.
        Assert.Empty(PagesFound(frm, objLogic, "pxlxt"))
        frm.cboFuzziness.Text = "2"
        Assert.Equal({9, 10}, PagesFound(frm, objLogic, "pxlxt"))

        frm.optExpert.Checked = True
        ' Fuzzy is still ticked, yet Expert mode finds nothing, so the option is not applied to an
        ' expert request.
        Assert.Empty(PagesFound(frm, objLogic, "pxlxt"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FrontMatterHitsHaveRomanPagesAndContextHasItsLength()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        frm.optExactPhrase.Checked = True
        frm.cboWordsOfContext.Text = "10"
        Assert.Equal({1, 2, 4}, PagesFound(frm, objLogic, "guide"))
        ' The hits on pages 1, 2 and 4 are front matter and show roman page numbers.
        Assert.Equal({"i", "ii", "iv"}, frm.ugrdHitDetails.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(r) CStr(r.Cells("DisplayPageNum").Value)).ToArray())
        frm.cboWordsOfContext.Text = "20"
        PagesFound(frm, objLogic, "hour")
        ' The whole context is compared, so any change in how many words surround the hit fails
        ' here; the full stop after "hour" is coloured with the word.
        Assert.Equal("4.1 Anchor watch At anchor the officer checks the position every [hour.] The anchor light and the sound signals are kept in order.", MarkedContext(frm.ugrdHitDetails.Rows(0)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AnEmptyTermOrNoHitsAreSaid()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        Assert.Equal({9, 10}, PagesFound(frm, objLogic, "pilot"))
        Assert.Empty(PagesFound(frm, objLogic, "iceberg"))
        Assert.Equal("No pages were found for: iceberg", frm.lblSearchStatus.Text)
        ' A term of spaces only counts as empty.
        PagesFound(frm, objLogic, "   ")
        Assert.Equal("Please type the word or words to search for.", frm.lblSearchStatus.Text)
        frm.optExpert.Checked = True
        ' A request that ends in an operator gives no rows and its own message instead of a
        ' search.
        Assert.Empty(PagesFound(frm, objLogic, "pilot AND"))
        Assert.Equal("The search request ends with an operator that has nothing after it.", frm.lblSearchStatus.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TheSearchButtonCancelsTheRunningSearch()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' While the search runs the button reads Cancel; a user clicks it a second later.
        AddHandler frm.cmdDoSearch.TextChanged, Sub()
                                                    ' The handler also runs when the caption goes back
                                                    ' to "Search"; it returns then, so only one extra
                                                    ' click is sent.
                                                    If frm.cmdDoSearch.Text = "Search" Then Exit Sub
                                                    ' The wait is longer than the button's
                                                    ' one-click-a-second guard, so the second click is
                                                    ' not swallowed.
                                                    Threading.Thread.Sleep(1100)
                                                    Raise(frm.cmdDoSearch, "OnClick", EventArgs.Empty)
                                                End Sub
        frm.txtSearchTerm.Text = "pilot"
        Raise(frm.cmdDoSearch, "OnClick", EventArgs.Empty)
        Assert.StartsWith("Search Cancelled", frm.lblSearchStatus.Text)
        Assert.Equal("Search", frm.cmdDoSearch.Text)
        Assert.Equal(0, frm.ugrdHitDetails.Rows.Count)
        ' The test expects the flag cleared once the cancelled search has ended, so the next
        ' search starts clean.
        Assert.False(objLogic.SearchCancelled)
        frm.Dispose()
    End Sub

    ' Whether the placeholder drawing of page 10's first line has a pixel of the colour.
    Private Shared Function FirstLineOfPage10Has(ByVal frm As frmMain, ByVal clr As Color) As Boolean
        ' The strip spans the page's full 612-point width around its first line; only exact colour
        ' matches count, so blended edge pixels do not.
        Using bmp As Bitmap = CType(frm.AxXpdfViewerMain.getAreaImage(10, 0, 76, 612, 89), Bitmap)
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).ToArgb() = clr.ToArgb() Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub AHitOpensItsPageWithItsWordsHighlightedWhileHighlightingIsOn()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' The test starts on the search tab so that the switch to the main tab can be checked.
        frm.tabMain.SelectedTab = frm.tabPgeSearch
        PagesFound(frm, objLogic, "pilot")
        ClickRow(frm.ugrdHitDetails, 1)
        ' Space on the selected row opens its hit, as a double-click does.
        Raise(frm.ugrdHitDetails, "OnKeyUp", New KeyEventArgs(Keys.Space))
        Assert.Same(frm.tabPgeMain, frm.tabMain.SelectedTab)
        Assert.Equal(10, frm.AxXpdfViewerMain.currentPage)
        ' Viewer page 10 is shown as "6 of 8", counted in display pages.
        Assert.Equal("6 of 8", frm.txtPgNum.Text)
        ' The caption names the current state, and highlighting starts off.
        Assert.Equal("Highlighting Off", frm.c1cmdToggleHighlight.Text)
        Assert.False(FirstLineOfPage10Has(frm, Color.Red))

        frm.c1cmdLinkToggleHighlight.PerformClick()
        Assert.Equal("Highlighting On", frm.c1cmdToggleHighlight.Text)
        Assert.Same(frm.picHighlightOn.Image, frm.c1cmdToggleHighlight.Image)
        Assert.True(FirstLineOfPage10Has(frm, Color.Red))
        frm.c1cmdLinkToggleHighlight.PerformClick()
        Assert.Same(frm.picHighlightOff.Image, frm.c1cmdToggleHighlight.Image)
        Assert.False(FirstLineOfPage10Has(frm, Color.Red))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ChosenHighlightColoursApplyAndCancelKeepsThem()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' Highlighting is turned on first so that the new page colour can be seen on page 10.
        frm.c1cmdLinkToggleHighlight.PerformClick()
        PagesFound(frm, objLogic, "pilot")
        ClickRow(frm.ugrdHitDetails, 1)
        objLogic.ShowThisHit()
        ' The answer is set up before the click because the colour dialog is modal and blocks
        ' until it is answered.
        AnswerNextDialog(Sub(dlg As Form)
                             Raise(FindControl(Of PictureBox)(dlg, "picBoxPDFColour8"), "OnClick", EventArgs.Empty)
                             Raise(FindControl(Of PictureBox)(dlg, "picBoxGridColour6"), "OnClick", EventArgs.Empty)
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        Raise(frm.cmdHighlightColour, "OnClick", EventArgs.Empty)
        Assert.Equal(Color.Yellow.ToArgb(), frm.picPDFHighlightColour.BackColor.ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), frm.picGridHighlightColour.BackColor.ToArgb())
        ' The open page is redrawn in the new colour with no new search.
        Assert.True(FirstLineOfPage10Has(frm, Color.Yellow))
        PagesFound(frm, objLogic, "pilot")
        ' The grid colour applies to the next search's context, where blue enters the RTF colour
        ' table.
        Assert.Contains("\red0\green0\blue255", CStr(frm.ugrdHitDetails.Rows(0).Cells("Context").Value))

        AnswerNextDialog(Sub(dlg As Form)
                             Raise(FindControl(Of PictureBox)(dlg, "picBoxPDFColour1"), "OnClick", EventArgs.Empty)
                             ' Cancel throws away the pick of the first page colour, so yellow
                             ' stays.
                             FindButton(dlg, "Cancel").PerformClick()
                         End Sub)
        Raise(frm.cmdHighlightColour, "OnClick", EventArgs.Empty)
        Assert.Equal(Color.Yellow.ToArgb(), frm.picPDFHighlightColour.BackColor.ToArgb())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SearchPreferencesComeBackAtTheNextStart()
        Dim objLogic As clsLogic = Nothing
        Dim frm As frmMain = OpenBook(objLogic)

        ' Try and Finally make sure the saved values are removed even when an assert fails.
        Try
            frm.optExactPhrase.Checked = True
            frm.chkStemming.Checked = False
            frm.chkSynonym.Checked = True
            frm.chkFuzzy.Checked = True
            frm.cboProximity.Text = "5"
            frm.cboFuzziness.Text = "3"
            frm.cboWordsOfContext.Text = "20"
            frm.picPDFHighlightColour.BackColor = Color.Cyan
            frm.picGridHighlightColour.BackColor = Color.Olive
            frm.c1cmdLinkToggleHighlight.PerformClick()
            ' A window the user closes has a handle; Mono closes none without one.
            frm.CreateControl()
            Assert.NotEqual(IntPtr.Zero, frm.Handle)
            ' Exit saves the preferences, and the second OpenBook reads them back through
            ' GetSearchPrefs.
            frm.c1cmdLinkExit.PerformClick()

            frm = OpenBook(objLogic)
            Assert.True(frm.optExactPhrase.Checked)
            ' Exact Phrase coming back checked must leave Near unchecked.
            Assert.False(frm.optNear.Checked)
            Assert.False(frm.chkStemming.Checked)
            Assert.True(frm.chkSynonym.Checked)
            Assert.False(frm.chkPhonic.Checked)
            Assert.True(frm.chkFuzzy.Checked)
            Assert.Equal("5", frm.cboProximity.Text)
            Assert.Equal("3", frm.cboFuzziness.Text)
            Assert.Equal("20", frm.cboWordsOfContext.Text)
            Assert.Equal(Color.Cyan.ToArgb(), frm.picPDFHighlightColour.BackColor.ToArgb())
            Assert.Equal(Color.Olive.ToArgb(), frm.picGridHighlightColour.BackColor.ToArgb())
            Assert.Equal("Highlighting On", frm.c1cmdToggleHighlight.Text)
        Finally
            ' The other tests start from the search tab as designed.
            Using objKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\CYSATEC", True)
                ' These are the value names under HKCU\Software\CYSATEC that the preferences were
                ' saved in.
                For Each strName As String In {"SearchMode", "Stemming", "Synonyms", "Phonic", "Fuzzy", "cboProximity", "cboFuzziness", "cboWordsOfContext", "PDFHighlightColour", "GridHighlightColour", "HighlightingOn"}
                    ' False means no error is raised when a value was never written.
                    objKey.DeleteValue(strName, False)
                Next
            End Using
            ' This disposes the second form; Exit has already closed the first.
            frm.Dispose()
        End Try
    End Sub

End Class
