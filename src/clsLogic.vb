Imports Microsoft.Win32

''' <summary>
''' All the logic of frmMain: the licence check, the book and its viewers, the search and the
''' preferences kept between starts.
''' </summary>
Public Class clsLogic
    Implements dtSearch.Engine.ISearchStatusHandler

#Region "Variables"

    ' Where the password and the preferences are kept between starts.
    Private Const REG_KEY As String = "Software\CYSATEC"
    ' The main book, in the program folder beside the Annexes folder and its list.
    Private Const BOOK_FILE As String = "Bridge Procedures Guide.pdf"
    Private Const ANNEX_LIST As String = "\Annexes\Annexes.xml"
    Private Const HELP_FILE As String = "Help.htm"
    ' The search index, a folder of the book data, and the book's front-matter pages.
    Private Const SEARCH_INDEX As String = "\Index"
    Private Const FRONT_MATTER_PAGES As Integer = 4

    Private m_frmMain As frmMain
    Private m_boolIsHistoryPageChange As Boolean
    Private m_boolIsTermsOfUseViewed As Boolean
    Private m_boolIsCopyToHDAsked As Boolean
    Private m_boolIsTreeVisible As Boolean = True
    Private m_boolCancelSearch As Boolean
    ' The pages visited in the main book, and where Back and Forward are in that list.
    Private m_lstHistory As New List(Of Integer)
    Private m_iHistoryPos As Integer = -1
    Private m_boolSearchCancelled As Boolean
    ' The zoom steps of Zoom In and Zoom Out, the zoom commands' percentages.
    Private ReadOnly ZOOM_STEPS() As Integer = {25, 50, 100, 150, 200, 400, 800}
    ' The rectangle last selected (points on page m_iRectPage) and its viewer; Nothing when none.
    Private m_axRectViewer As AxXpdfViewer.AxXpdfViewer
    Private m_iRectPage As Integer
    Private m_dblRectX1, m_dblRectY1, m_dblRectX2, m_dblRectY2 As Double
    ' The hit words of each page found by the last search, the page shown, and highlighting.
    Private m_dicHitWords As New Dictionary(Of Integer, String())
    Private m_iHitPage As Integer
    Private m_boolHighlightingOn As Boolean

#End Region

    Public Sub New(ByVal objMainForm As frmMain)
        m_frmMain = objMainForm
    End Sub

#Region "Licence"

    ''' <summary>
    ''' The check value of the password that Pr stored: the first four bytes of its SHA-256 hash,
    ''' taken modulo 10000. frmMain accepts only 9257.
    ''' </summary>
    Friend ReadOnly Property ComputedPCV() As Integer
        Get
            Dim strPassword As String
            Dim bytHash() As Byte

            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY)
                If objKey Is Nothing Then Return 0
                strPassword = CStr(objKey.GetValue("Password", ""))
            End Using
            If strPassword = "" Then Return 0
            Using objSHA As New System.Security.Cryptography.SHA256Managed
                bytHash = objSHA.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strPassword))
            End Using
            Return CInt(BitConverter.ToUInt32(bytHash, 0) Mod 10000UI)
        End Get
    End Property

    ''' <summary>
    ''' Asks for the password in a modal prompt and stores what was typed.
    ''' </summary>
    Friend Sub Pr()
        Dim strPassword As String

        strPassword = InputBox("Please enter the e-book password:", "Bridge Procedures Guide 4th Ed")
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_KEY)
            objKey.SetValue("Password", strPassword)
        End Using
    End Sub

#End Region

#Region "Book"

    ''' <summary>
    ''' Reads what is kept between starts from the registry; a value never saved keeps its default:
    ''' the search tab as designed, with the first choice of each list.
    ''' </summary>
    Friend Sub GetSearchPrefs(ByVal objMainForm As frmMain)
        Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY)
            Dim fnGetValue = Function(strName As String, objDefault As Object) If(objKey Is Nothing, objDefault, objKey.GetValue(strName, objDefault))

            m_boolIsTermsOfUseViewed = CBool(fnGetValue("TermsOfUseViewed", m_boolIsTermsOfUseViewed))
            m_boolIsCopyToHDAsked = CBool(fnGetValue("CopyToHDAsked", m_boolIsCopyToHDAsked))
            Select Case CStr(fnGetValue("SearchMode", ""))
                Case "AnyWords" : objMainForm.optAnyWords.Checked = True
                Case "Near" : objMainForm.optNear.Checked = True
                Case "ExactPhrase" : objMainForm.optExactPhrase.Checked = True
                Case "Expert" : objMainForm.optExpert.Checked = True
            End Select
            objMainForm.chkStemming.Checked = CBool(fnGetValue("Stemming", objMainForm.chkStemming.Checked))
            objMainForm.chkSynonym.Checked = CBool(fnGetValue("Synonyms", objMainForm.chkSynonym.Checked))
            objMainForm.chkPhonic.Checked = CBool(fnGetValue("Phonic", objMainForm.chkPhonic.Checked))
            objMainForm.chkFuzzy.Checked = CBool(fnGetValue("Fuzzy", objMainForm.chkFuzzy.Checked))
            For Each cbo As ComboBox In {objMainForm.cboProximity, objMainForm.cboFuzziness, objMainForm.cboWordsOfContext}
                cbo.SelectedIndex = Math.Max(0, cbo.Items.IndexOf(CStr(fnGetValue(cbo.Name, ""))))
            Next
            objMainForm.picPDFHighlightColour.BackColor = Color.FromArgb(CInt(fnGetValue("PDFHighlightColour", objMainForm.picPDFHighlightColour.BackColor.ToArgb())))
            objMainForm.picGridHighlightColour.BackColor = Color.FromArgb(CInt(fnGetValue("GridHighlightColour", objMainForm.picGridHighlightColour.BackColor.ToArgb())))
            m_boolHighlightingOn = CBool(fnGetValue("HighlightingOn", m_boolHighlightingOn))
        End Using
        ShowHighlightingState()
    End Sub

    Friend Sub SaveSearchPrefs(ByVal objMainForm As frmMain)
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_KEY)
            objKey.SetValue("TermsOfUseViewed", CInt(m_boolIsTermsOfUseViewed))
            objKey.SetValue("CopyToHDAsked", CInt(m_boolIsCopyToHDAsked))
            For Each opt As RadioButton In {objMainForm.optAnyWords, objMainForm.optNear, objMainForm.optExactPhrase, objMainForm.optExpert}
                If opt.Checked Then objKey.SetValue("SearchMode", opt.Name.Substring(3))
            Next
            objKey.SetValue("Stemming", CInt(objMainForm.chkStemming.Checked))
            objKey.SetValue("Synonyms", CInt(objMainForm.chkSynonym.Checked))
            objKey.SetValue("Phonic", CInt(objMainForm.chkPhonic.Checked))
            objKey.SetValue("Fuzzy", CInt(objMainForm.chkFuzzy.Checked))
            For Each cbo As ComboBox In {objMainForm.cboProximity, objMainForm.cboFuzziness, objMainForm.cboWordsOfContext}
                objKey.SetValue(cbo.Name, cbo.Text)
            Next
            objKey.SetValue("PDFHighlightColour", objMainForm.picPDFHighlightColour.BackColor.ToArgb())
            objKey.SetValue("GridHighlightColour", objMainForm.picGridHighlightColour.BackColor.ToArgb())
            objKey.SetValue("HighlightingOn", CInt(m_boolHighlightingOn))
        End Using
    End Sub

    ''' <summary>
    ''' Opens the main book, builds the table of contents from its outline and fills the three
    ''' annex grids from the annex list.
    ''' </summary>
    Friend Sub LoadPDFs()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.AxXpdfViewerMain
        Dim lstParents As New List(Of Infragistics.Win.UltraWinTree.TreeNodesCollection)
        Dim objNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim objBookmark As clsBookmarkData
        Dim iItem, iLevel As Integer
        Dim dsAnnexes As New DataSet

        axViewer.loadFile(gPath & "\" & BOOK_FILE)

        ' An item hangs under the last item of the level above it.
        m_frmMain.utvTree.Nodes.Clear()
        lstParents.Add(m_frmMain.utvTree.Nodes)
        For iItem = 0 To axViewer.numOutlineItems - 1
            iLevel = Math.Min(axViewer.getOutlineLevel(iItem), lstParents.Count - 1)
            objNode = lstParents(iLevel).Add("BM" & iItem, axViewer.getOutlineTitle(iItem))
            objBookmark = New clsBookmarkData
            objBookmark.iPage = axViewer.getOutlinePage(iItem)
            objBookmark.iBookmark = iItem
            objNode.Tag = objBookmark
            lstParents.RemoveRange(iLevel + 1, lstParents.Count - iLevel - 1)
            lstParents.Add(objNode.Nodes)
        Next

        dsAnnexes.ReadXml(gPath & ANNEX_LIST)
        m_frmMain.ugrdAnnexA.DataSource = New DataView(dsAnnexes.Tables(0), "Annex = 'A'", "", DataViewRowState.CurrentRows)
        m_frmMain.ugrdAnnexB.DataSource = New DataView(dsAnnexes.Tables(0), "Annex = 'B'", "", DataViewRowState.CurrentRows)
        m_frmMain.ugrdAnnexC.DataSource = New DataView(dsAnnexes.Tables(0), "Annex = 'C'", "", DataViewRowState.CurrentRows)
        m_frmMain.SetAnnexGridAppearances()
    End Sub

    Friend Property IsTermsOfUseViewed() As Boolean
        Get
            Return m_boolIsTermsOfUseViewed
        End Get
        Set(ByVal Value As Boolean)
            m_boolIsTermsOfUseViewed = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the drive that holds strPath (the mounted drive with the longest matching root)
    ''' is a CD or DVD.
    ''' </summary>
    Friend Function CheckIsRunningFromCD(ByVal strPath As String) As Boolean
        Dim objDrive As IO.DriveInfo = Nothing

        For Each objEach As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If strPath.StartsWith(objEach.Name, StringComparison.OrdinalIgnoreCase) Then
                If objDrive Is Nothing OrElse objEach.Name.Length > objDrive.Name.Length Then objDrive = objEach
            End If
        Next
        Return objDrive IsNot Nothing AndAlso objDrive.DriveType = IO.DriveType.CDRom
    End Function

    Friend Property IsCopyToHDAsked() As Boolean
        Get
            Return m_boolIsCopyToHDAsked
        End Get
        Set(ByVal Value As Boolean)
            m_boolIsCopyToHDAsked = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the program folder (the program and the book files) into a folder the user picks, so
    ''' the e-book can be started from there without the CD.
    ''' </summary>
    Friend Sub CopyToHardDisk()
        Dim strFolder, strTarget As String

        m_frmMain.FolderBrowserDialog1.Description = "Choose the folder to copy the e-book files to"
        If m_frmMain.FolderBrowserDialog1.ShowDialog(m_frmMain) <> DialogResult.OK Then Exit Sub
        strFolder = m_frmMain.FolderBrowserDialog1.SelectedPath

        m_frmMain.Cursor = Cursors.WaitCursor
        Try
            For Each strFile As String In IO.Directory.GetFiles(gPath, "*", IO.SearchOption.AllDirectories)
                strTarget = IO.Path.Combine(strFolder, strFile.Substring(gPath.Length).TrimStart("\"c, "/"c))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strTarget))
                IO.File.Copy(strFile, strTarget, True)
            Next
        Finally
            m_frmMain.Cursor = Cursors.Default
        End Try
        MsgBox("The e-book files have been copied to:" & ControlChars.NewLine & strFolder & ControlChars.NewLine & _
               "Start the e-book from that folder from now on.", MsgBoxStyle.Information, "Bridge Procedures Guide 4th Ed")
    End Sub

    Friend ReadOnly Property IsHistoryPageChange() As Boolean
        Get
            Return m_boolIsHistoryPageChange
        End Get
    End Property

    ''' <summary>
    ''' Records the main book's current page after the current history position; pages that were
    ''' ahead of it are dropped.
    ''' </summary>
    Friend Sub AddHistoryPage()
        m_lstHistory.RemoveRange(m_iHistoryPos + 1, m_lstHistory.Count - m_iHistoryPos - 1)
        m_lstHistory.Add(m_frmMain.AxXpdfViewerMain.currentPage)
        m_iHistoryPos = m_lstHistory.Count - 1
    End Sub

    Friend Sub HistoryBack()
        If m_iHistoryPos > 0 Then GoToHistoryPage(m_iHistoryPos - 1)
    End Sub

    Friend Sub HistoryForward()
        If m_iHistoryPos < m_lstHistory.Count - 1 Then GoToHistoryPage(m_iHistoryPos + 1)
    End Sub

    ' The page change this causes is not recorded again (IsHistoryPageChange).
    Private Sub GoToHistoryPage(ByVal iPos As Integer)
        m_iHistoryPos = iPos
        m_boolIsHistoryPageChange = True
        Try
            m_frmMain.AxXpdfViewerMain.currentPage = m_lstHistory(iPos)
        Finally
            m_boolIsHistoryPageChange = False
        End Try
    End Sub

    ''' <summary>
    ''' The value of a roman numeral such as "iv" (either case); 0 when it holds anything else.
    ''' </summary>
    Friend Function RomanToArabic(ByVal strRoman As String) As Integer
        Const ROMAN_DIGITS As String = "IVXLCDM"
        Dim iValues() As Integer = {1, 5, 10, 50, 100, 500, 1000}
        Dim iDigits(strRoman.Length - 1) As Integer
        Dim iCtr, iIndex, iTotal As Integer

        For iCtr = 0 To strRoman.Length - 1
            iIndex = ROMAN_DIGITS.IndexOf(Char.ToUpper(strRoman.Chars(iCtr)))
            If iIndex < 0 Then Return 0
            iDigits(iCtr) = iValues(iIndex)
        Next
        For iCtr = 0 To iDigits.Length - 1
            ' A smaller digit before a larger one is taken away, as the I in IV.
            If iCtr < iDigits.Length - 1 AndAlso iDigits(iCtr) < iDigits(iCtr + 1) Then
                iTotal -= iDigits(iCtr)
            Else
                iTotal += iDigits(iCtr)
            End If
        Next
        Return iTotal
    End Function

    ''' <summary>
    ''' Hides the table of contents (its panel's width goes to 0) or shows it again at the width it
    ''' had, which panTree_Resize keeps in g_intTOCWidth.
    ''' </summary>
    Friend Sub ShowHideOutlineTree()
        m_boolIsTreeVisible = Not m_boolIsTreeVisible
        If m_boolIsTreeVisible Then
            m_frmMain.panTree.Width = g_intTOCWidth
        Else
            m_frmMain.panTree.Width = 0
        End If
        m_frmMain.splVertSplitter.Visible = m_boolIsTreeVisible
    End Sub

    Friend ReadOnly Property IsTreeVisible() As Boolean
        Get
            Return m_boolIsTreeVisible
        End Get
    End Property

    Friend Sub ExpandTree()
        m_frmMain.utvTree.ExpandAll()
    End Sub

    Friend Sub CollapseTree()
        m_frmMain.utvTree.CollapseAll()
    End Sub

    ''' <summary>
    ''' The height the grid's group box needs to show every row: the rows, plus what the box and
    ''' its panel take around the grid.
    ''' </summary>
    Friend Function GetSpaceNeededForGrid(ByVal objGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Integer
        Dim objGroup As Control = objGrid.Parent.Parent
        Dim iHeight As Integer = objGroup.Height - objGrid.Height + 4

        For Each objRow As Infragistics.Win.UltraWinGrid.UltraGridRow In objGrid.Rows
            iHeight += objRow.Height
        Next
        Return iHeight
    End Function

    ''' <summary>
    ''' Opens the book's help file with the program the system uses for it: on Linux the desktop's
    ''' opener, xdg-open, which Mono's shell open does not reach.
    ''' </summary>
    Friend Sub LaunchHelpFile(ByVal strTopic As String)
        Dim strHelp As String = IO.Path.Combine(gPath, HELP_FILE)

        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", ControlChars.Quote & strHelp & ControlChars.Quote)
        Else
            System.Diagnostics.Process.Start(strHelp)
        End If
    End Sub

#End Region

#Region "Viewer tools"

    ''' <summary>
    ''' Sets the zoom of the current tab's viewer: a percentage, -1 to fit the page, -2 to fit its width.
    ''' </summary>
    Friend Sub SetDocZoom(ByVal iZoom As Integer)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        If axViewer Is Nothing Then Exit Sub
        axViewer.zoom = iZoom
    End Sub

    ''' <summary>
    ''' The next zoom step above the one shown (also from a fit mode); 800 % stays.
    ''' </summary>
    Friend Sub ZoomIn()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        If axViewer Is Nothing Then Exit Sub
        For Each iStep As Integer In ZOOM_STEPS
            If iStep > Math.Round(axViewer.zoomPercent) Then
                axViewer.zoom = iStep
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' The next zoom step below the one shown; 25 % stays.
    ''' </summary>
    Friend Sub ZoomOut()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        If axViewer Is Nothing Then Exit Sub
        For Each iStep As Integer In ZOOM_STEPS.Reverse()
            If iStep < Math.Round(axViewer.zoomPercent) Then
                axViewer.zoom = iStep
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Zooms so that the selected rectangle fills the viewer (within 25-800 %), its corner at the
    ''' top left.
    ''' </summary>
    Friend Sub ZoomToRect()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)
        Dim iZoom As Integer

        If axViewer Is Nothing Then Exit Sub
        If Not IsRectangleSelected(axViewer) Then Exit Sub
        iZoom = CInt(Math.Min(axViewer.Width / (m_dblRectX2 - m_dblRectX1), axViewer.Height / (m_dblRectY2 - m_dblRectY1)) * 100)
        axViewer.zoom = Math.Max(ZOOM_STEPS(0), Math.Min(ZOOM_STEPS(ZOOM_STEPS.Length - 1), iZoom))
        axViewer.currentPage = m_iRectPage
        axViewer.scrollBy(CInt(m_dblRectX1 * axViewer.zoom / 100), -CInt(m_dblRectY1 * axViewer.zoom / 100))
    End Sub

    ''' <summary>
    ''' Keeps the rectangle the viewer has just selected, and its page.
    ''' </summary>
    Friend Sub SetRectangleCoords()
        m_axRectViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)
        m_iRectPage = m_axRectViewer.currentPage
        m_dblRectX1 = m_axRectViewer.selectX1
        m_dblRectY1 = m_axRectViewer.selectY1
        m_dblRectX2 = m_axRectViewer.selectX2
        m_dblRectY2 = m_axRectViewer.selectY2
    End Sub

    Friend Sub ClearRectangleCoords()
        If m_axRectViewer Is Nothing Then Exit Sub
        m_axRectViewer.clearSelection()
        m_axRectViewer = Nothing
    End Sub

    ''' <summary>
    ''' Ends rectangle mode: the viewer sends its mouse events again (as frmMain_Load set them) and
    ''' the Select Area command is unchecked.
    ''' </summary>
    Friend Sub ClearSelectedRect()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        m_frmMain.SelectRectMode = False
        If Not axViewer Is Nothing Then
            axViewer.enableMouseEvents = True
            axViewer.enableMouseMoveEvents = True
            axViewer.enableMouseBtnEvents = &H7FFF
        End If
        m_frmMain.c1CmdSelectArea.Checked = False
        m_frmMain.c1CmdSelectArea.Image = m_frmMain.imlSelectMode.Images(0)
        ClearRectangleCoords()
    End Sub

    ''' <summary>
    ''' Puts the selected area, as it is shown, on the clipboard as a picture.
    ''' </summary>
    Friend Sub CopyRect()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        If axViewer Is Nothing Then Exit Sub
        If Not IsRectangleSelected(axViewer) Then Exit Sub
        Clipboard.SetImage(axViewer.getAreaImage(m_iRectPage, m_dblRectX1, m_dblRectY1, m_dblRectX2, m_dblRectY2))
    End Sub

    ''' <summary>
    ''' Puts the text in the selected area on the clipboard.
    ''' </summary>
    Friend Sub ExtractText()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)
        Dim strText As String

        If axViewer Is Nothing Then Exit Sub
        If Not IsRectangleSelected(axViewer) Then Exit Sub
        strText = axViewer.extractText(m_iRectPage, m_dblRectX1, m_dblRectY1, m_dblRectX2, m_dblRectY2)
        If strText = "" Then
            MsgBox("There is no text in the selected area.", MsgBoxStyle.Information, "Copy Text")
        Else
            Clipboard.SetText(strText)
        End If
    End Sub

    ' A rectangle must have been selected on this viewer; the user is told how otherwise.
    Private Function IsRectangleSelected(ByVal axViewer As AxXpdfViewer.AxXpdfViewer) As Boolean
        If axViewer Is m_axRectViewer Then Return True
        MsgBox("Please select an area first: click Select Area and drag a rectangle on the page.", MsgBoxStyle.Information, "No Area Selected")
        Return False
    End Function

    ''' <summary>
    ''' Finds the text of the find box from the current place in the document, forward or back; at
    ''' the end (start) of the document it goes on from the other end.
    ''' </summary>
    Friend Sub FindInPage(ByVal boolForward As Boolean)
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)
        Dim strText As String = m_frmMain.txtFind.Text.Trim()

        If axViewer Is Nothing Then Exit Sub
        If strText = "" Then
            MsgBox("Please type the text to find in the Find box.", MsgBoxStyle.Information, "Find")
        ElseIf Not axViewer.findText(strText, Not boolForward, False) AndAlso Not axViewer.findText(strText, Not boolForward, True) Then
            MsgBox("'" & strText & "' was not found in this document.", MsgBoxStyle.Information, "Find")
        End If
    End Sub

    ''' <summary>
    ''' Asks for the printer and pages with PrintDialog1, then prints the current annex document.
    ''' </summary>
    Friend Sub PrintDocument()
        Dim axViewer As AxXpdfViewer.AxXpdfViewer = m_frmMain.GetViewer(m_frmMain.tabMain.SelectedTab)

        If axViewer Is Nothing Then Exit Sub
        With m_frmMain.PrintDialog1
            .AllowSomePages = True
            .PrinterSettings.MinimumPage = 1
            .PrinterSettings.MaximumPage = axViewer.numPages
            .PrinterSettings.FromPage = 1
            .PrinterSettings.ToPage = axViewer.numPages
            If .ShowDialog(m_frmMain) <> DialogResult.OK Then Exit Sub
            axViewer.printDoc(.PrinterSettings)
        End With
    End Sub

#End Region

#Region "Search"

    ''' <summary>
    ''' Searches the book for the term of the search tab as its mode and options ask, with the Search
    ''' button as a Cancel button meanwhile, and lists the pages found with the words around the hits.
    ''' </summary>
    Friend Sub GetSearchResults()
        Dim objJob As New dtSearch.Engine.SearchJob
        Dim dtHits As New DataTable("Hits")
        Dim strTerm As String = m_frmMain.txtSearchTerm.Text.Trim()
        Dim objItem As dtSearch.Engine.SearchResultsItem
        Dim iCtr As Integer

        m_boolCancelSearch = False
        If strTerm = "" Then
            m_frmMain.lblSearchStatus.Text = "Please type the word or words to search for."
            Exit Sub
        End If
        objJob.Request = GetSearchRequest(strTerm)
        objJob.IndexesToSearch.Add(gPath & SEARCH_INDEX)
        If Not m_frmMain.optExpert.Checked Then
            If m_frmMain.chkStemming.Checked Then objJob.SearchFlags = objJob.SearchFlags Or dtSearch.Engine.SearchFlags.dtsSearchStemming
            If m_frmMain.chkSynonym.Checked Then objJob.SearchFlags = objJob.SearchFlags Or dtSearch.Engine.SearchFlags.dtsSearchSynonyms
            If m_frmMain.chkPhonic.Checked Then objJob.SearchFlags = objJob.SearchFlags Or dtSearch.Engine.SearchFlags.dtsSearchPhonic
            If m_frmMain.chkFuzzy.Checked Then
                objJob.SearchFlags = objJob.SearchFlags Or dtSearch.Engine.SearchFlags.dtsSearchFuzzy
                objJob.Fuzziness = CInt(m_frmMain.cboFuzziness.Text)
            End If
        End If
        objJob.ContextWords = CInt(m_frmMain.cboWordsOfContext.Text)
        ' The hits are marked with characters no page holds, and become colour after the escaping.
        objJob.BeforeHit = ChrW(1)
        objJob.AfterHit = ChrW(2)
        objJob.StatusHandler = Me

        m_frmMain.cmdDoSearch.Text = "Cancel"
        m_frmMain.lblSearchStatus.Text = "Searching..."
        Try
            objJob.Execute()
        Catch ex As ArgumentException
            m_frmMain.lblSearchStatus.Text = ex.Message
            Exit Sub
        Finally
            m_frmMain.cmdDoSearch.Text = "Search"
        End Try

        dtHits.Columns.Add("ActualPageNum", GetType(Integer))
        dtHits.Columns.Add("DisplayPageNum", GetType(String))
        dtHits.Columns.Add("Context", GetType(String))
        m_dicHitWords.Clear()
        For iCtr = 0 To objJob.Results.Count - 1
            objItem = objJob.Results(iCtr)
            dtHits.Rows.Add(objItem.PageNumber, GetDisplayPageNum(objItem.PageNumber), GetContextRtf(objItem.Context))
            m_dicHitWords(objItem.PageNumber) = objItem.HitWords
        Next
        m_frmMain.ugrdHitDetails.DataSource = dtHits
        m_frmMain.UltraGrid1.DataSource = dtHits
        m_frmMain.SetGridAppearance()

        If objJob.Cancelled Then
            m_boolSearchCancelled = True
            m_frmMain.ShowSearchCancelledLabel()
        ElseIf dtHits.Rows.Count = 0 Then
            m_frmMain.lblSearchStatus.Text = "No pages were found for: " & strTerm
        Else
            m_frmMain.lblSearchStatus.Text = dtHits.Rows.Count & " page(s) found for: " & strTerm & " - double-click a page to show it"
        End If
    End Sub

    ''' <summary>
    ''' The request for the search mode: any of the words, the words within N words of each other,
    ''' the exact phrase, or the request as typed (Expert).
    ''' </summary>
    Private Function GetSearchRequest(ByVal strTerm As String) As String
        Dim strWords() As String = strTerm.Replace(ControlChars.Quote, " ").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        ' Each word is quoted, so that a word such as "and" is not taken for an operator.
        For iCtr As Integer = 0 To strWords.Length - 1
            strWords(iCtr) = ControlChars.Quote & strWords(iCtr) & ControlChars.Quote
        Next
        If m_frmMain.optAnyWords.Checked Then Return String.Join(" OR ", strWords)
        If m_frmMain.optNear.Checked Then Return String.Join(" w/" & m_frmMain.cboProximity.Text & " ", strWords)
        If m_frmMain.optExactPhrase.Checked Then Return ControlChars.Quote & String.Join(" ", strWords).Replace(ControlChars.Quote, "") & ControlChars.Quote
        Return strTerm
    End Function

    ' Pages of the book as the page box numbers them: the front matter in roman numbers.
    Private Function GetDisplayPageNum(ByVal iPage As Integer) As String
        Dim strUnits() As String = {"", "i", "ii", "iii", "iv", "v", "vi", "vii", "viii", "ix"}

        If iPage > FRONT_MATTER_PAGES Then Return CStr(iPage - FRONT_MATTER_PAGES)
        Return New String("x"c, iPage \ 10) & strUnits(iPage Mod 10)
    End Function

    ' The context as rich text, its hit words bold in the grid highlight colour.
    Private Function GetContextRtf(ByVal strContext As String) As String
        Dim clrGrid As Color = m_frmMain.picGridHighlightColour.BackColor

        strContext = strContext.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
        strContext = Text.RegularExpressions.Regex.Replace(strContext, "[^\x00-\x7F]", Function(m) "\u" & AscW(m.Value(0)) & "?")
        strContext = strContext.Replace(ChrW(1), "\cf1\b ").Replace(ChrW(2), "\cf0\b0 ")
        Return "{\rtf1\ansi{\colortbl ;\red" & clrGrid.R & "\green" & clrGrid.G & "\blue" & clrGrid.B & ";}" & strContext & "}"
    End Function

    ' Asked by the search before each page: the Search button's clicks are handled meanwhile.
    Private Function CheckForAbort() As dtSearch.Engine.AbortValue Implements dtSearch.Engine.ISearchStatusHandler.CheckForAbort
        Application.DoEvents()
        If m_boolCancelSearch Then Return dtSearch.Engine.AbortValue.Cancel
        Return dtSearch.Engine.AbortValue.Continue
    End Function

    Friend Property CancelSearch() As Boolean
        Get
            Return m_boolCancelSearch
        End Get
        Set(ByVal Value As Boolean)
            m_boolCancelSearch = Value
        End Set
    End Property

    Friend Property SearchCancelled() As Boolean
        Get
            Return m_boolSearchCancelled
        End Get
        Set(ByVal Value As Boolean)
            m_boolSearchCancelled = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the page of the active result on the book's tab, its hit words highlighted while
    ''' highlighting is on.
    ''' </summary>
    Friend Sub ShowThisHit()
        Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow = m_frmMain.ugrdHitDetails.ActiveRow

        If objRow Is Nothing Then Exit Sub
        m_iHitPage = CInt(objRow.Cells("ActualPageNum").Value)
        m_frmMain.tabMain.SelectedTab = m_frmMain.tabPgeMain
        m_frmMain.GetViewer(m_frmMain.tabPgeMain).currentPage = m_iHitPage
        ShowHighlights()
    End Sub

    Private Sub ShowHighlights()
        If m_boolHighlightingOn AndAlso m_dicHitWords.ContainsKey(m_iHitPage) Then
            m_frmMain.AxXpdfViewerMain.highlightWords(m_iHitPage, m_dicHitWords(m_iHitPage), m_frmMain.picPDFHighlightColour.BackColor)
        Else
            m_frmMain.AxXpdfViewerMain.clearHighlights()
        End If
    End Sub

    ''' <summary>
    ''' Turns highlighting on or off: the command's text and lightbulb, and the hit shown.
    ''' </summary>
    Friend Sub ToggleHighlighting()
        m_boolHighlightingOn = Not m_boolHighlightingOn
        ShowHighlightingState()
        ShowHighlights()
    End Sub

    Private Sub ShowHighlightingState()
        If m_boolHighlightingOn Then
            m_frmMain.c1cmdToggleHighlight.Text = "Highlighting On"
            m_frmMain.c1cmdToggleHighlight.Image = m_frmMain.picHighlightOn.Image
        Else
            m_frmMain.c1cmdToggleHighlight.Text = "Highlighting Off"
            m_frmMain.c1cmdToggleHighlight.Image = m_frmMain.picHighlightOff.Image
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose the PDF and grid highlight colours, starting from the current ones.
    ''' </summary>
    Friend Sub SetHighlightColour(ByVal objMainForm As frmMain)
        Dim frmColours As New frmHighlightColour

        frmColours.lblPDFHighlightColour.BackColor = objMainForm.picPDFHighlightColour.BackColor
        frmColours.lblGridHighlightColour.ForeColor = objMainForm.picGridHighlightColour.BackColor
        If frmColours.ShowDialog(objMainForm) = DialogResult.OK Then
            objMainForm.picPDFHighlightColour.BackColor = frmColours.lblPDFHighlightColour.BackColor
            objMainForm.picGridHighlightColour.BackColor = frmColours.lblGridHighlightColour.ForeColor
            ShowHighlights()
        End If
        frmColours.Dispose()
    End Sub

#End Region

End Class
