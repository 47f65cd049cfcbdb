Imports Microsoft.Win32

''' <summary>
''' All the logic of frmMain: the licence check, the book and its viewers, the search and the
''' preferences kept between starts.
''' </summary>
Public Class clsLogic

#Region "Variables"

    ' Where the password and the preferences are kept between starts.
    Private Const REG_KEY As String = "Software\CYSATEC"

    Private m_frmMain As frmMain
    Private m_boolIsHistoryPageChange As Boolean
    Private m_boolIsTermsOfUseViewed As Boolean
    Private m_boolIsCopyToHDAsked As Boolean
    Private m_boolIsTreeVisible As Boolean = True
    Private m_boolCancelSearch As Boolean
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

    Friend Sub GetSearchPrefs(ByVal objMainForm As frmMain)
        ' Filled by the issue "Open the book" and the issue "Full-text search".
    End Sub

    Friend Sub SaveSearchPrefs(ByVal objMainForm As frmMain)
        ' Filled by the issue "Open the book" and the issue "Full-text search".
    End Sub

    Friend Sub LoadPDFs()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Property IsTermsOfUseViewed() As Boolean
        Get
            Return m_boolIsTermsOfUseViewed
        End Get
        Set(ByVal Value As Boolean)
            m_boolIsTermsOfUseViewed = Value
        End Set
    End Property

    Friend Function CheckIsRunningFromCD(ByVal strPath As String) As Boolean
        ' Filled by the issue "Open the book".
    End Function

    Friend Property IsCopyToHDAsked() As Boolean
        Get
            Return m_boolIsCopyToHDAsked
        End Get
        Set(ByVal Value As Boolean)
            m_boolIsCopyToHDAsked = Value
        End Set
    End Property

    Friend Sub CopyToHardDisk()
        ' Filled by the issue "Open the book".
    End Sub

    Friend ReadOnly Property IsHistoryPageChange() As Boolean
        Get
            Return m_boolIsHistoryPageChange
        End Get
    End Property

    Friend Sub AddHistoryPage()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Sub HistoryBack()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Sub HistoryForward()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Function RomanToArabic(ByVal strRoman As String) As Integer
        ' Filled by the issue "Open the book".
    End Function

    Friend Sub ShowHideOutlineTree()
        ' Filled by the issue "Open the book".
    End Sub

    Friend ReadOnly Property IsTreeVisible() As Boolean
        Get
            Return m_boolIsTreeVisible
        End Get
    End Property

    Friend Sub ExpandTree()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Sub CollapseTree()
        ' Filled by the issue "Open the book".
    End Sub

    Friend Function GetSpaceNeededForGrid(ByVal objGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Integer
        ' Filled by the issue "Open the book".
    End Function

    Friend Sub LaunchHelpFile(ByVal strTopic As String)
        ' Filled by the issue "Open the book".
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
