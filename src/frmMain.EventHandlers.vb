' Connects the form's controls to the logic object held in m_objLogicClass. The controls are four
' Xpdf viewers (main plus annexes A, B and C), the page buttons, the page-number box, the search
' controls and the search-hit grid. Most handlers only read a control and forward the work to
' m_objLogicClass, so LogicClass must be assigned before the form loads. Many handlers end in an
' empty Catch, so a missing logic object fails silently. The mouse handlers share m_boolMouseDown,
' m_dblMouseX and m_dblMouseY to pan by dragging, and m_boolSelectRectMode turns panning off while
' rectangle selection is active.
Imports System.ComponentModel
Imports Infragistics.Win.EmbeddableEditors
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Properties (internal - can only be used in this assembly)"

    ''' <summary>
    ''' Write-only, so nothing outside can read the logic object back. It must be set before Load
    ''' fires, because frmMain_Load and nearly every handler below dereference m_objLogicClass.
    ''' </summary>
    Friend WriteOnly Property LogicClass() As clsLogic
        Set(ByVal Value As clsLogic)
            m_objLogicClass = Value
        End Set
    End Property

    ''' <summary>
    ''' While True, the mouse-down, mouse-up and mouse-move handlers exit before touching the drag
    ''' state, so a drag draws a selection instead of scrolling.
    ''' </summary>
    Friend WriteOnly Property SelectRectMode() As Boolean
        Set(ByVal Value As Boolean)
            m_boolSelectRectMode = Value
        End Set
    End Property

#End Region

#Region "XPDFViewer Event Handlers (except for clicking on a hyperlink)"

    ''' <summary>
    ''' Wired only to the main viewer, so the annex viewers rely on their callers to refresh the
    ''' page box.
    ''' </summary>
    Private Sub AxXpdfViewer_pageChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewerMain.pageChange
        Try
            Dim axViewer As AxXpdfViewer.AxXpdfViewer
            axViewer = CType(sender, AxXpdfViewer.AxXpdfViewer)
            UpdatePageNumber(axViewer)
            ' History is recorded only for the main viewer, and not while
            ' m_objLogicClass.IsHistoryPageChange is True, which keeps such page changes out of
            ' the history list.
            If axViewer Is AxXpdfViewerMain Then
                If m_objLogicClass.IsHistoryPageChange = False Then
                    m_objLogicClass.AddHistoryPage()
                End If
            End If
        Catch exError As Exception

        End Try
    End Sub

    Private Sub AxXpdfViewer_selectDone(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewerMain.selectDone, AxXpdfViewerAnnexA.selectDone, AxXpdfViewerAnnexB.selectDone, AxXPDFViewerAnnexC.selectDone
        '*-PURPOSE: Occurs when the user selects text in the PDF rectangle selection mode (only with enableSelection set to true)
        '        the current rectangle - in points - can be retrieved with selectX1, selectY1, selectX2 and selectY2
        '*-PARAMETERS: N/A
        Try
            ' Takes no argument, so which of the four viewers' selection is read is decided inside
            ' the logic class, not by sender.
            m_objLogicClass.SetRectangleCoords()
        Catch exError As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the press point that MouseMove measures drag distance from; in selection mode nothing
    ''' is stored, so the drag stays a selection.
    ''' </summary>
    Private Sub AxXpdfViewer_MouseDownEvent(ByVal sender As Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseDownEvent) Handles AxXpdfViewerMain.MouseDownEvent, AxXpdfViewerAnnexA.MouseDownEvent, AxXpdfViewerAnnexB.MouseDownEvent, AxXPDFViewerAnnexC.MouseDownEvent
        '*-PURPOSE: Occurs when the user presses down a mouse button. 
        '*-ASSUMPTIONS: Has to handle all of the Xpdf Viewers
        '*-PARAMETERS:  sender, e
        If m_boolSelectRectMode = True Then Exit Sub
        m_boolMouseDown = True
        Me.Cursor = Cursors.Hand
        m_dblMouseX = e.x
        m_dblMouseY = e.y

    End Sub

    ''' <summary>
    ''' Handles only the main viewer. For the annex viewers the drag flag is cleared by Leave,
    ''' LostFocus, or a MouseMove with a different button state.
    ''' </summary>
    Private Sub AxXpdfViewer_MouseUpEvent(ByVal sender As Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseUpEvent) Handles AxXpdfViewerMain.MouseUpEvent
        '*-PURPOSE: Occurs when the user releases a mouse button. 
        '*-PARAMETERS:  sender, e
        If m_boolSelectRectMode = True Then Exit Sub
        m_boolMouseDown = False
        Me.Cursor = Cursors.Default
        ' Zeroing the point means a later drag that starts without a fresh MouseDown measures its
        ' offset from (0,0).
        m_dblMouseX = 0
        m_dblMouseY = 0

    End Sub

    Private Sub AxXpdfViewer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewerMain.Leave, AxXpdfViewerAnnexA.Leave, AxXpdfViewerAnnexB.Leave, AxXPDFViewerAnnexC.Leave
        '*-ASSUMPTIONS: Handles all the Xpdf Viewers
        '*-PARAMETERS: sender, e
        m_boolMouseDown = False
        Me.Cursor = Cursors.Default
        m_dblMouseX = 0
        m_dblMouseY = 0
    End Sub

    Private Sub AxXpdfViewer_MouseMoveEvent(ByVal sender As Object, ByVal e As AxXpdfViewer.IXpdfViewerEvents_MouseMoveEvent) Handles AxXpdfViewerMain.MouseMoveEvent, AxXpdfViewerAnnexA.MouseMoveEvent, AxXpdfViewerAnnexB.MouseMoveEvent, AxXPDFViewerAnnexC.MouseMoveEvent
        '*-PURPOSE: This events is used to do panning; it is used to scroll up/down/left/right,
        '        depending on the mouse movement and the current viewer's orientation
        '*-ASSUMPTIONS: Handles all the Xpdf Viewers
        '*-PARAMETERS: sender, e
        Dim iX As Integer
        Dim iY As Integer
        Dim axViewer As AxXpdfViewer.AxXpdfViewer
        axViewer = CType(sender, AxXpdfViewer.AxXpdfViewer)
        ' Focus is taken on every move, before the selection-mode check, so pointing at a viewer
        ' makes it the focused control even while selecting.
        If axViewer.Focused = False Then
            axViewer.Focus()
        End If
        If m_boolSelectRectMode = True Then Exit Sub
        ' Only e.button = 1 counts as a drag; the drag flag and cursor are recomputed from the
        ' button on every move rather than trusted from MouseDown.
        If e.button <> 1 Then
            m_boolMouseDown = False
            Me.Cursor = Cursors.Default
        Else
            m_boolMouseDown = True
            Me.Cursor = Cursors.Hand
        End If
        If m_boolMouseDown = True Then
            ' Offsets are measured from the press point, which stays fixed until mouse-up or
            ' leave, so each move scrolls by the whole displacement since the press; e.g. press at
            ' x=100, move to x=90 gives iX = 10 and, unrotated, scrollBy(10, iY).
            iX = CInt(m_dblMouseX - e.x)    ' RIGHT
            iY = CInt(e.y - m_dblMouseY)  ' DOWN
            ' Effective rotation is the page's rotation plus the viewer's own, wrapped to 0-359;
            ' e.g. 90 + 180 = 270 selects the first case, where a horizontal drag scrolls
            ' vertically by -iX.
            m_iRot = (axViewer.getPageRotation(axViewer.currentPage) + axViewer.rotate) Mod 360
            Select Case m_iRot
                Case 270
                    axViewer.scrollBy(iY, -iX)
                Case 180
                    axViewer.scrollBy(-iX, -iY)
                Case 90
                    axViewer.scrollBy(-iY, iX)
                ' Rotation 0, and any value other than exactly 90, 180 or 270, scrolls without
                ' remapping.
                Case Else
                    axViewer.scrollBy(iX, iY)
            End Select

        End If
    End Sub

    Private Sub AxXpdfViewer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxXpdfViewerMain.LostFocus, AxXpdfViewerAnnexA.LostFocus, AxXpdfViewerAnnexB.LostFocus, AxXPDFViewerAnnexC.LostFocus
        '*-PURPOSE: This is used so that a user at a public terminal can now click 
        '        away and not get text highlighted. 
        '*-ASSUMPTIONS: Handles all the Xpdf Viewers
        '*-PARAMETERS: sender, e
        '*-EFFECTS: set mouse down to false
        m_boolMouseDown = False
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "frmMain Event Handlers"

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*-PURPOSE: This is executed when the frmMain is loaded
        '*-ASSUMPTIONS: At design time, in the properties, a property is set so that the 
        '        search text box appears in blue with words Search Single Word here... in  a
        '        faded version.
        Dim iNumOfProcesses As Integer
        Dim iAnswer As Integer
        Dim axViewer As AxXpdfViewer.AxXpdfViewer
        Dim objHourPassword As CYSATEC.frmWaitLoad
        Try
            Try
                ' The count includes this process, so 1 means no other copy is running; if the
                ' query throws, the count becomes 0 and start-up continues.
                iNumOfProcesses = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length
            Catch exProcessErr As Exception
                iNumOfProcesses = 0
            End Try

            If iNumOfProcesses > 1 Then
                ' After the message, End stops the application at once, before any of the set-up
                ' below runs.
                MsgBox("Please allow enough time for the program to start." & ControlChars.NewLine & _
                    "Double-click only ONCE on the program icon or you will get" & ControlChars.NewLine & _
                         "multiple instances of the program trying to load at the same time." & ControlChars.NewLine & _
                         "You have currently started " & CStr(iNumOfProcesses) & " instances of the program." & ControlChars.NewLine & _
                         "This instance will be closed.", MsgBoxStyle.Exclamation, "Two or more instances of the program in memory")
                End
            End If

            ' Compares the logic class's computed value with a fixed constant; on mismatch a wait
            ' form is shown non-modally while Pr runs, and the same test is made again afterwards.
            If m_objLogicClass.ComputedPCV <> 9257 Then

                ' DON'T PUT ANY CODE HERE !

                objHourPassword = New CYSATEC.frmWaitLoad
                objHourPassword.Show()

                m_objLogicClass.Pr()    ' this procedure will show a modal form and won't allow the code in the form to proceed,
                ' UNLESS the password is cracked first, which is very time consuming (about an hour).

                objHourPassword.Close()
                objHourPassword = Nothing

            End If

            ' If the value still doesn't match after Pr returns, the application ends here, before
            ' the tree, preferences or PDFs are set up.
            If m_objLogicClass.ComputedPCV <> 9257 Then
                End
            End If

            ' Runs in this order: tree appearance, then saved search preferences applied to this
            ' form, then the PDFs loaded, all before the disclaimer and the CD check.
            SetupTreeAppearance(utvTree)

            m_objLogicClass.GetSearchPrefs(Me)
            m_objLogicClass.LoadPDFs()

            ' The disclaimer is shown modally only while IsTermsOfUseViewed is False, and the flag
            ' is set once the dialog closes, however it was closed.
            If Not m_objLogicClass.IsTermsOfUseViewed Then
                Dim frmDisc As New frmDisclaimer
                frmDisc.ShowDialog()
                frmDisc = Nothing
                m_objLogicClass.IsTermsOfUseViewed = True
            End If

            'Deal with setting up the titlebar and determining whether this is run 
            '        from CD (it is then prompted to copy the files to the HD)
            If m_objLogicClass.CheckIsRunningFromCD(gPath) = True Then
                ' When running from CD the copy button is shown and enabled, and the copy prompt
                ' appears at most once, guarded by IsCopyToHDAsked.
                Me.Text = "Seaway Press Bridge Procedure Guide 2007 - Running From CD - PLEASE KEEP THE CD IN THE DRIVE AT ALL TIMES"
                c1cmdCopyToHD.Visible = True
                c1cmdCopyToHD.Enabled = True
                If m_objLogicClass.IsCopyToHDAsked = False Then
                    iAnswer = MsgBox("The e-book is currently running from the CD, which means " & _
                                        "that you will need to have the CD in the drive each time you want to read " & _
                                        "the book." & ControlChars.NewLine & _
                                        "You can, however, copy the e-book files to your hard disk so that you can " & _
                                        "access the book without the CD" & ControlChars.NewLine & _
                                        ControlChars.NewLine & _
                                        "Do you want to copy the files to your hard disk now?", _
                             MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Bridge Procedures Guide 4th Ed")
                    ' The flag is set before the answer is acted on, so the question is not asked
                    ' again whether the user says No or the copy goes wrong.
                    m_objLogicClass.IsCopyToHDAsked = True
                    If iAnswer = vbYes Then
                        m_objLogicClass.CopyToHardDisk()
                    Else
                        MsgBox("If you want to copy the files to your hard disk at a later time, " & _
                                               ControlChars.NewLine & "you can use the icon on the top toolbar to do so " & _
                                               ControlChars.NewLine & "(next to the Help icon near the top right of the screen).", _
                                               MsgBoxStyle.Information, "Bridge Procedures Guide 4th Ed")
                    End If
                End If
            Else
                ' Not running from CD: the copy command is both hidden and disabled.
                Me.Text = "Seaway Press Bridge Procedure Guide 2007"
                c1cmdCopyToHD.Visible = False
                c1cmdCopyToHD.Enabled = False
            End If

            ' read and set the help document


            Try
                ' gPath is used as the folder holding Search.rtf; if loading fails, the help box
                ' is simply left empty.
                rtfSearchHelp.LoadFile(gPath & "\Search.rtf")
            Catch ex As Exception
                'no need to generate an explicit error if the help file in not present, we just don't load the RichTextBox control with the contents of the file.
            End Try

            ' Mouse, mouse-move and button events are switched on for each viewer so the panning
            ' handlers above receive them, and continuous mode shows the pages as one scrolling
            ' run.
            AxXpdfViewerMain.enableMouseEvents = True
            AxXpdfViewerMain.enableMouseMoveEvents = True
            AxXpdfViewerMain.enableMouseBtnEvents = &H7FFF

            AxXpdfViewerMain.continuousMode = True

            ' Same settings as the main viewer, repeated for each annex viewer.
            AxXpdfViewerAnnexA.enableMouseEvents = True
            AxXpdfViewerAnnexA.enableMouseMoveEvents = True
            AxXpdfViewerAnnexA.enableMouseBtnEvents = &H7FFF

            AxXpdfViewerAnnexA.continuousMode = True

            AxXpdfViewerAnnexB.enableMouseEvents = True
            AxXpdfViewerAnnexB.enableMouseMoveEvents = True
            AxXpdfViewerAnnexB.enableMouseBtnEvents = &H7FFF

            AxXpdfViewerAnnexB.continuousMode = True

            AxXPDFViewerAnnexC.enableMouseEvents = True
            AxXPDFViewerAnnexC.enableMouseMoveEvents = True
            AxXPDFViewerAnnexC.enableMouseBtnEvents = &H7FFF

            AxXPDFViewerAnnexC.continuousMode = True

            ' Brings the page box in line with the viewer of the tab selected at start-up; when
            ' GetViewer gives Nothing this is skipped.
            axViewer = GetViewer(tabMain.SelectedTab)
            If axViewer IsNot Nothing Then
                UpdatePageNumber(axViewer)
            End If
        Catch exError As Exception

        End Try
    End Sub

    Private Sub rtfSearchHelp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtfSearchHelp.KeyUp
        Try
            ' Enter or Space dismisses the instructions panel, the same as a mouse click in the
            ' help text does in rtfSearchHelp_MouseUp.
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then
                panSearchInstructions.Visible = False
            End If
        Catch exError As Exception

        End Try
    End Sub

    Private Sub ugrdHitDetails_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ugrdHitDetails.KeyUp
        '*-PURPOSE: This is only to handle spacebar and other enter-like key press
        '*-PARAMETERS:  sender, e
        '*-EFFECT: shows the PDF page of the selected search hit and highlights the word on this page
        Try
            If e.KeyCode = Keys.Space Then
                ' The DoEvents calls let pending window messages, such as the grid's own handling
                ' of the key, run before and after ShowThisHit, which is given no row.
                System.Windows.Forms.Application.DoEvents()
                m_objLogicClass.ShowThisHit()

                System.Windows.Forms.Application.DoEvents()

            End If
        Catch exError As Exception

        End Try

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '*-PARAMETERS:  sender, e
        Try
            ' Saves the preferences applied in Load; e.Cancel is never set, so a failure here
            ' never stops the form closing.
            m_objLogicClass.SaveSearchPrefs(Me)
        Catch exError As Exception
        End Try
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        '*-PURPOSE: This is executed when the frmMain is being resized
        '*-ASSUMPTIONS: To align centrally the previous/first page buttons, etc.
        Try
            ' Centres the page controls in the bottom strip; e.g. a strip 800 wide and controls
            ' 200 wide give Left = 400 - 100 = 300.
            panBottomStripControls.Left = CInt((panBottomStrip.Width / 2) - (panBottomStripControls.Width / 2))
        Catch exError As Exception
        End Try
    End Sub

#End Region

#Region "Control Event Handlers"

    Private Sub cmdGoToPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToPage.Click
        Try
            ' The same GoToPage runs when Enter is pressed in txtGoTo, so both paths behave alike.
            GoToPage()
        Catch exError As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The four page buttons act on the selected tab's viewer, do nothing when GetViewer gives
    ''' Nothing, and, unlike most handlers, report errors in a message box.
    ''' </summary>
    Private Sub cmdFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFwd.Click
        Try
            Dim axViewer As AxXpdfViewer.AxXpdfViewer
            axViewer = GetViewer(tabMain.SelectedTab)
            If axViewer Is Nothing = False Then
                axViewer.gotoNextPage()
                ' Called directly because pageChange is wired only to the main viewer; for the
                ' annex viewers this is the only refresh of the page box.
                UpdatePageNumber(axViewer)
            End If
        Catch exError As Exception
            MsgBox("Error in cmdFwd_Click: " & ControlChars.NewLine & exError.Message)
        End Try
    End Sub

    Private Sub cmdLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLastPage.Click
        Try
            Dim axViewer As AxXpdfViewer.AxXpdfViewer
            axViewer = GetViewer(tabMain.SelectedTab)
            If axViewer Is Nothing = False Then
                axViewer.gotoLastPage()
                UpdatePageNumber(axViewer)
            End If
        Catch exError As Exception
            MsgBox("Error in cmdLastPage_Click: " & ControlChars.NewLine & exError.Message)
        End Try
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Try
            Dim axViewer As AxXpdfViewer.AxXpdfViewer
            axViewer = GetViewer(tabMain.SelectedTab)
            If axViewer Is Nothing = False Then
                axViewer.gotoPreviousPage()
                UpdatePageNumber(axViewer)
            End If
        Catch exError As Exception
            MsgBox("Error in cmdBack_Click: " & ControlChars.NewLine & exError.Message)
        End Try
    End Sub

    Private Sub cmdFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirstPage.Click
        Try
            Dim axViewer As AxXpdfViewer.AxXpdfViewer
            axViewer = GetViewer(tabMain.SelectedTab)
            If axViewer Is Nothing = False Then
                axViewer.gotoFirstPage()
                UpdatePageNumber(axViewer)
            End If
        Catch exError As Exception
            MsgBox("Error in cmdFirstPage_Click: " & ControlChars.NewLine & exError.Message)
        End Try
    End Sub

    Private Sub cmdHighlightColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHighlightColour.Click
        Try
            m_objLogicClass.SetHighlightColour(Me)
        Catch exError As Exception

        End Try

    End Sub

    Private Sub cmdDoSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoSearch.Click
        Try
            ' Static locals keep their values between clicks. The first click always goes through,
            ' because boolFirstSearch starts True.
            Static dtLastSearch As Date = Now
            Static boolFirstSearch As Boolean = True
            ' A click less than a whole second after the previous one is dropped, so a rapid
            ' double click starts one search, not two.
            If Not boolFirstSearch AndAlso Math.Abs(DateDiff(DateInterval.Second, Now, dtLastSearch)) < 1 Then Exit Sub
            dtLastSearch = Now
            boolFirstSearch = False
            panSearchInstructions.Visible = False
            Me.HideSearchCancelledLabel()
            ' The button caption acts as the mode: "Search" starts a search, and any other caption
            ' requests cancellation through CancelSearch.
            If cmdDoSearch.Text = "Search" Then
                m_objLogicClass.GetSearchResults()
                ' A cancelled search leaves SearchCancelled set, and it is cleared here after
                ' GetSearchResults returns.
                If m_objLogicClass.SearchCancelled = True Then
                    m_objLogicClass.SearchCancelled = False
                End If
            Else
                m_objLogicClass.CancelSearch = True
            End If
        Catch exError As Exception

        End Try

    End Sub

    Private Sub cmdHowToSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHowToSearch.Click
        Try
            ' The panel is hidden again by Enter or Space, by a mouse click in the help text, or
            ' when a search starts.
            panSearchInstructions.Visible = True
        Catch exError As Exception

        End Try

    End Sub

    Private Sub ugrdHitDetails_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles ugrdHitDetails.DoubleClickRow
        '*-PURPOSE: This is executed on double clicking one of the rows of the search results grid
        '*-ASSUMPTIONS: Brings the corresponding PDF page which contains the current search hit
        Try
            Dim objUIElement As Infragistics.Win.UIElement
            objUIElement = e.Row.Cells("Context").GetUIElement

            System.Windows.Forms.Application.DoEvents()
            ' ShowThisHit is not given e.Row; the DoEvents calls let pending grid messages be
            ' processed around it.
            m_objLogicClass.ShowThisHit()
            System.Windows.Forms.Application.DoEvents()

        Catch exError As Exception

        End Try

    End Sub

    Private Sub ugrdHitDetails_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrdHitDetails.Resize
        Try


            Dim iCtr As Integer

            ' Nothing is resized while the form is minimised.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub

            If ugrdHitDetails.Rows.Count > 0 Then
                For iCtr = 0 To ugrdHitDetails.Rows.Count - 1
                    ' Each hit row takes the height of the row at the same index in UltraGrid1,
                    ' capped at 5 pixels under the grid height; e.g. a grid 200 high and a source
                    ' row of 300 give 195.
                    If UltraGrid1.Rows(iCtr).Height < ugrdHitDetails.Height - 5 Then
                        ugrdHitDetails.Rows(iCtr).Height = UltraGrid1.Rows(iCtr).Height
                    Else
                        ugrdHitDetails.Rows(iCtr).Height = (ugrdHitDetails.Height - 5)
                    End If
                Next
            End If

        Catch exError As Exception

        End Try

    End Sub

    Private Sub tabMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.Click
        Try
            Dim strTabTag As String

            ' Tab tags CHECK1, CHECK2 and CHECK3 select annex A, B or C; the matching group is
            ' expanded and sized to the height the logic class computes for its grid, and other
            ' tabs change no group.
            strTabTag = CType(tabMain.SelectedTab.Tag, String)
            If strTabTag = "CHECK1" Then
                ugrpAnnexAGrid.Expanded = True
                ugrpAnnexAGrid.Height = m_objLogicClass.GetSpaceNeededForGrid(ugrdAnnexA)
            ElseIf strTabTag = "CHECK2" Then
                ugrpAnnexBGrid.Expanded = True
                ugrpAnnexBGrid.Height = m_objLogicClass.GetSpaceNeededForGrid(ugrdAnnexB)
            ElseIf strTabTag = "CHECK3" Then
                ugrpAnnexCGrid.Expanded = True
                ugrpAnnexCGrid.Height = m_objLogicClass.GetSpaceNeededForGrid(ugrdAnnexC)
            End If
            ' Runs on every tab click, whichever tab it is, so stored rectangle coordinates don't
            ' outlive a tab change.
            m_objLogicClass.ClearRectangleCoords()

        Catch exError As Exception

        End Try

    End Sub

    Private Sub panTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panTree.Resize
        Try
            ' A zero width is not stored, so g_intTOCWidth keeps the last visible width of the
            ' tree panel.
            If panTree.Width > 0 Then
                g_intTOCWidth = panTree.Width
            End If
        Catch exError As Exception

        End Try

    End Sub

    Private Sub optNear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNear.CheckedChanged
        Try
            ' The proximity list is enabled exactly when optNear is checked.
            cboProximity.Enabled = optNear.Checked
        Catch exError As Exception

        End Try
    End Sub

    Private Sub txtGoTo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGoTo.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                GoToPage()
            End If
        Catch exError As Exception

        End Try

    End Sub

    Private Sub txtPgNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPgNum.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                'If there is a number greater than zero in the page number entered,
                '        then move to that page number otherwise reset the page number

                Dim strPageNumber As String = txtPgNum.Text
                Dim intpg As Integer
                Dim axViewer As AxXpdfViewer.AxXpdfViewer

                ' Val reads only a leading number, so "12abc" gives 12, while "iv" gives 0 and
                ' goes on to the Roman-numeral branch.
                If Val(strPageNumber) > 0 Then
                    If tabMain.SelectedTab Is tabPgeMain Then
                        ' On the main tab, printed page n is viewer page n + 4, with pages 1 to 4
                        ' reached by Roman numerals below; e.g. entering 12 goes to page 16, and
                        ' only results from 5 to numPages are accepted.
                        intpg = CInt(Val(strPageNumber)) + 4
                        axViewer = GetViewer(tabMain.SelectedTab)

                        If intpg >= 5 AndAlso intpg <= axViewer.numPages Then
                            axViewer.currentPage = intpg
                            UpdatePageNumber(axViewer)
                        Else
                            MsgBox("There is no page numbered '" & intpg - 4 & "' in this document", MsgBoxStyle.Information, "No Such Page")
                            UpdatePageNumber(axViewer)
                        End If
                    Else
                        ' The other tabs take the number as typed, from 1 to numPages.
                        intpg = CInt(Val(strPageNumber))
                        axViewer = GetViewer(tabMain.SelectedTab)
                        If intpg >= 1 AndAlso intpg <= axViewer.numPages Then
                            axViewer.currentPage = intpg
                            UpdatePageNumber(axViewer)
                        Else
                            MsgBox("There is no page numbered '" & intpg & "' in this document", MsgBoxStyle.Information, "No Such Page")
                            UpdatePageNumber(axViewer)
                        End If
                    End If
                ElseIf strPageNumber.ToUpper.StartsWith("I") OrElse strPageNumber.ToUpper.StartsWith("V") OrElse strPageNumber.ToUpper.StartsWith("X") Then
                    ' Collects only leading I, V and X letters, stopping at the first other
                    ' character, so "xii3" yields "xii"; any other letter ends the scan.
                    Dim strRomanNumber As String = ""
                    Dim i As Integer
                    For i = 0 To strPageNumber.Length - 1
                        If strPageNumber.Substring(i, 1).ToUpper = "I" OrElse strPageNumber.Substring(i, 1).ToUpper = "V" OrElse strPageNumber.Substring(i, 1).ToUpper = "X" Then
                            strRomanNumber = strRomanNumber + strPageNumber.Substring(i, 1)
                        Else
                            Exit For
                        End If
                    Next
                    intpg = m_objLogicClass.RomanToArabic(strRomanNumber)
                    axViewer = GetViewer(tabMain.SelectedTab)
                    ' Roman input is accepted on any tab, but only when RomanToArabic gives 1 to
                    ' 4, and it goes straight to that viewer page; anything else shows No Such
                    ' Page.
                    If intpg >= 1 AndAlso intpg <= 4 Then
                        axViewer.currentPage = intpg
                        UpdatePageNumber(axViewer)
                    Else
                        MsgBox("There is no page numbered '" & strRomanNumber & "' in this document", MsgBoxStyle.Information, "No Such Page")
                        UpdatePageNumber(axViewer)
                    End If
                Else
                    ' Any other input, such as empty text or zero, just resets the box to the
                    ' current page.
                    axViewer = GetViewer(tabMain.SelectedTab)
                    UpdatePageNumber(axViewer)
                End If

            End If
        Catch exError As Exception
            MsgBox("Error in txtPgNum_KeyUp" & ControlChars.NewLine & exError.Message)
        End Try
    End Sub

    Private Sub cmdHistoryBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHistoryBack.Click
        Try
            ' History navigation lives in the logic class; these two buttons only forward to it.
            m_objLogicClass.HistoryBack()
        Catch exError As Exception

        End Try

    End Sub

    Private Sub cmdHistoryForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHistoryForward.Click
        Try
            m_objLogicClass.HistoryForward()
        Catch exError As Exception

        End Try

    End Sub

    Private Sub optExpert_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optExpert.CheckedChanged
        Try
            ' Expert mode disables the advanced-options group; any other choice enables it.
            If optExpert.Checked = True Then
                grpAdvancedOptions.Enabled = False
            Else
                grpAdvancedOptions.Enabled = True
            End If
        Catch exError As Exception

        End Try

    End Sub

    Private Sub chkFuzzy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFuzzy.CheckedChanged
        Try
            ' The fuzziness list is enabled exactly when chkFuzzy is checked.
            cboFuzziness.Enabled = chkFuzzy.Checked
        Catch exError As Exception

        End Try

    End Sub

    Private Sub rtfSearchHelp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfSearchHelp.MouseUp
        Try
            panSearchInstructions.Visible = False
        Catch exError As Exception

        End Try

    End Sub

    Private Sub ugrdHitDetails_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ugrdHitDetails.InitializeLayout
        'Make sure that the columns full content including the highlight area is displayed
        Dim objRichTextEditor As Infragistics.Win.EmbeddableEditors.RichTextEditor
        Dim objColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        ' The Context column gets a rich-text editor and multi-line cells, so formatted context
        ' text is rendered rather than shown as plain text.
        objRichTextEditor = New Infragistics.Win.EmbeddableEditors.RichTextEditor
        objColumn = e.Layout.Bands(0).Columns("Context")
        objColumn.Editor = objRichTextEditor

        objColumn.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
    End Sub

    Private Sub ugrdHitDetails_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ugrdHitDetails.BeforeEnterEditMode
        'Make the search results grid not editable so it will not be obvious that the cells are actually textboxes
        e.Cancel = True
    End Sub

    Private Sub ugrdHitDetails_DoubleClickCell(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs) Handles ugrdHitDetails.DoubleClickCell
        Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            ' DoubleClickRow, DoubleClickCell and DoubleClick on the hit grid all lead to the same
            ' ShowThisHit call.
            objRow = e.Cell.Row
            System.Windows.Forms.Application.DoEvents()
            m_objLogicClass.ShowThisHit()
            System.Windows.Forms.Application.DoEvents()
        Catch exError As Exception

        End Try

    End Sub

    Private Sub ugrdHitDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrdHitDetails.DoubleClick
        '*-Purpose: When the user double clicks on a cell, 
        Dim objUIElement As Infragistics.Win.UIElement

        Try
            ' With no active row this line throws, the Catch swallows it, and no hit is shown.
            objUIElement = ugrdHitDetails.ActiveRow.Cells("Context").GetUIElement

            System.Windows.Forms.Application.DoEvents()
            m_objLogicClass.ShowThisHit()
            System.Windows.Forms.Application.DoEvents()
        Catch exError As Exception

        End Try

    End Sub

#End Region

End Class
