Imports Microsoft.Win32

''' <summary>
''' All the logic of frmMain: the licence check, the book and its viewers, the search and the
''' preferences kept between starts.
''' </summary>
Public Class clsLogic

#Region "Variables"

    ' Where the password and the preferences are kept between starts.
    Private Const REG_KEY As String = "Software\CYSATEC"
    ' The main book, in the program folder beside the Annexes folder and its list.
    Private Const BOOK_FILE As String = "Bridge Procedures Guide.pdf"
    Private Const ANNEX_LIST As String = "\Annexes\Annexes.xml"
    Private Const HELP_FILE As String = "Help.htm"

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

#Region "Book (issue: Open the book)"

    ''' <summary>
    ''' Reads what is kept between starts from the registry; a value never saved keeps its default.
    ''' </summary>
    Friend Sub GetSearchPrefs(ByVal objMainForm As frmMain)
        Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY)
            If objKey Is Nothing Then Exit Sub
            m_boolIsTermsOfUseViewed = CBool(objKey.GetValue("TermsOfUseViewed", m_boolIsTermsOfUseViewed))
            m_boolIsCopyToHDAsked = CBool(objKey.GetValue("CopyToHDAsked", m_boolIsCopyToHDAsked))
        End Using
    End Sub

    Friend Sub SaveSearchPrefs(ByVal objMainForm As frmMain)
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(REG_KEY)
            objKey.SetValue("TermsOfUseViewed", CInt(m_boolIsTermsOfUseViewed))
            objKey.SetValue("CopyToHDAsked", CInt(m_boolIsCopyToHDAsked))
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

#Region "Viewer tools (issue: Viewer tools)"

    Friend Sub SetDocZoom(ByVal iZoom As Integer)
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ZoomIn()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ZoomOut()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ZoomToRect()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub SetRectangleCoords()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ClearRectangleCoords()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ClearSelectedRect()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub CopyRect()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub ExtractText()
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub FindInPage(ByVal boolForward As Boolean)
        ' Filled by the issue "Viewer tools".
    End Sub

    Friend Sub PrintDocument()
        ' Filled by the issue "Viewer tools".
    End Sub

#End Region

#Region "Search (issue: Full-text search)"

    Friend Sub GetSearchResults()
        ' Filled by the issue "Full-text search".
    End Sub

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

    Friend Sub ShowThisHit()
        ' Filled by the issue "Full-text search".
    End Sub

    Friend Sub HighlightingOn()
        ' Filled by the issue "Full-text search".
    End Sub

    Friend Sub SetHighlightColour(ByVal objMainForm As frmMain)
        ' Filled by the issue "Full-text search".
    End Sub

#End Region

End Class
