' Handles the main form's events and helper routines. Most toolbar command clicks go straight to
' m_objLogicClass, while tree, annex-grid and viewer events are handled here. GetViewer finds the
' viewer control on the active tab, and each call also enables or disables the viewer toolbar, so
' any handler that asks for a viewer also refreshes the command state. UpdatePageNumber and
' GoToPage share one rule: the main tab's first four pages are front matter shown as roman
' numerals, and page numbering in arabic starts after them. Many handlers swallow exceptions in
' empty Catch blocks, but the zoom, find, print, help and bookmark handlers have no Try, so their
' errors propagate.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Drawing
Imports C1.Win.C1Command

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "     private methods "

    ''' <summary>
    ''' The grid group is collapsed after OpenAnnexPDF returns. If opening fails, OpenAnnexPDF
    ''' shows the error and the list is collapsed all the same.
    ''' </summary>
    Private Sub ugrdAnnexA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ugrdAnnexA.Click
        Try
            Dim objGrid As Infragistics.Win.UltraWinGrid.UltraGrid
            ' The cast assumes the sender is an UltraGrid, which holds because this handler is
            ' wired only to ugrdAnnexA.Click.
            objGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
            OpenAnnexPDF(objGrid)
            ugrpAnnexAGrid.Expanded = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the Annex A handler, but the Annex B group is collapsed afterwards.
    ''' </summary>
    Private Sub ugrdAnnexB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ugrdAnnexB.Click
        Try
            Dim objGrid As Infragistics.Win.UltraWinGrid.UltraGrid
            objGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
            OpenAnnexPDF(objGrid)
            ugrpAnnexBGrid.Expanded = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the Annex A handler, but the Annex C group is collapsed afterwards.
    ''' </summary>
    Private Sub ugrdAnnexC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ugrdAnnexC.Click
        Try
            Dim objGrid As Infragistics.Win.UltraWinGrid.UltraGrid
            objGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
            OpenAnnexPDF(objGrid)
            ugrpAnnexCGrid.Expanded = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TreeView_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles utvTree.Resize
        Try
            ' The sender is the tree whose Resize fired, so the width below is read from the
            ' control that changed.
            Dim objTree As Infragistics.Win.UltraWinTree.UltraTree = CType(sender, Infragistics.Win.UltraWinTree.UltraTree)

            ' No label width is set while the form is minimized; the next Resize after the window
            ' is restored sets it.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub

            ' Resize can fire before m_objLogicClass is assigned, and this check skips the width
            ' update in that case instead of throwing into the empty Catch.
            If Not m_objLogicClass Is Nothing Then
                ' The label width is the tree width minus five indent steps; for example, a tree
                ' 300 wide with Indent 20 gets a MaxLabelWidth of 300 - 100 = 200. Because
                ' SetupTreeAppearance makes nodes multiline, longer labels wrap within that width.
                If m_objLogicClass.IsTreeVisible Then
                    ' issue 558
                    ' set the label width so as to avoid a scroll bar across the entire width of
                    ' the tree nodes
                    objTree.Override.MaxLabelWidth = objTree.Width - (objTree.Indent * 5)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each tree node's Tag holds a clsBookmarkData. Selecting a node moves the active tab's viewer
    ''' to the bookmark's page and then to its outline target.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles utvTree.AfterSelect
        Dim objBookmarkNode As clsBookmarkData
        Dim objViewer As AxXpdfViewer.AxXpdfViewer

        Try
            ' A selection event can report no new selections, for example when the selection is
            ' cleared, and there is nothing to navigate to then.
            If e.NewSelections.Count = 0 Then Exit Sub
            ' Nodes without a Tag carry no bookmark data, so selecting them does nothing.
            If e.NewSelections(0).Tag Is Nothing Then Exit Sub
            objBookmarkNode = CType(e.NewSelections(0).Tag, clsBookmarkData)

            ' IsNumeric works on the fields' values, so a non-numeric page or bookmark ends the
            ' handler quietly without raising an error.
            If IsNumeric(objBookmarkNode.iPage) = False Then Exit Sub
            If IsNumeric(objBookmarkNode.iBookmark) = False Then Exit Sub

            ' GetViewer also toggles the toolbar. On the search tab it returns Nothing, and the
            ' member access below throws into the Catch, which shows the bookmark message.
            objViewer = GetViewer(tabMain.SelectedTab)

            ' The page is set first, and then the outline target is resolved inside the viewer.
            objViewer.currentPage = objBookmarkNode.iPage
            objViewer.gotoOutlineTarget(objBookmarkNode.iBookmark)

        Catch ex As Exception
            'here to resolve the error of not being able to handle bookmark to 
            'anchor name that contain spaces
            MsgBox("Sorry, cannot go to this bookmark due to" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Bookmark Error")
        End Try

    End Sub

    Private Sub utvTree_Scroll(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.TreeScrollEventArgs) Handles utvTree.Scroll
        'refresh tree to remove + sign artifact
        Try
            ' Refresh forces a full repaint of the tree on every scroll.
            utvTree.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub utvTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles utvTree.Click
        'refresh tree to remove + sign artifact
        Try
            utvTree.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The TOC expand and collapse commands are enabled only while the main tab is selected; see
    ''' EnableViewerControls.
    ''' </summary>
    Private Sub c1cmdExpandTOC_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdExpandTOC.Click
        Try
            m_objLogicClass.ExpandTree()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub c1cmdCollapseTOC_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdCollapseTOC.Click
        Try
            m_objLogicClass.CollapseTree()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the copy is swallowed, so a failed copy gives no feedback from this
    ''' handler.
    ''' </summary>
    Private Sub c1cmdCopyToHD_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdCopyToHD.Click
        Try
            m_objLogicClass.CopyToHardDisk()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub c1cmdAbout_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdAbout.Click
        Dim frmAboutBox As frmAbout

        ' A new About form is created on each click.
        frmAboutBox = New frmAbout()

        Try
            ' ShowDialog blocks until the box closes, and the form is then disposed because a
            ' modal form is not disposed when it is closed.
            frmAboutBox.ShowDialog()
            frmAboutBox.Dispose()
            frmAboutBox = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub c1cmdToggleHighlight_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdToggleHighlight.Click
        Try
            m_objLogicClass.ToggleHighlighting()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub c1cmdSnapshot_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdSnapshot.Click
        Try
            ' CopyRect and ZoomToRect both act on a rectangle that m_objLogicClass is expected to
            ' hold.
            m_objLogicClass.CopyRect()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub c1cmdZoom25_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom25.Click
        ' Each zoom-level command stores its zoom value in the command's UserData, so all seven
        ' handlers share the same single line. CInt throws if UserData is not numeric, and no Try
        ' catches that here.
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoom50_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom50.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1CmdZoom100_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom100.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoom150_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom150.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoom200_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom200.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoom400_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom400.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoom800_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoom800.Click
        m_objLogicClass.SetDocZoom(CInt(e.CallerLink.Command.UserData))
    End Sub

    Private Sub c1cmdZoomToRect_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoomToRect.Click
        ' The zoom runs first and the stored rectangle is cleared afterwards, so ZoomToRect still
        ' reads the coordinates; reversing these two calls would zoom to a cleared rectangle.
        m_objLogicClass.ZoomToRect()
        m_objLogicClass.ClearRectangleCoords()
    End Sub

    Private Sub c1cmdZoomIn_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoomIn.Click
        m_objLogicClass.ZoomIn()
    End Sub

    Private Sub c1CmdZoomOut_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1CmdZoomOut.Click
        m_objLogicClass.ZoomOut()
    End Sub

    Private Sub c1CmdZoomFitWidth_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1CmdZoomFitWidth.Click
        ' The fit commands do not read UserData; they pass fixed negative values, -2 for fit width
        ' and -1 for fit page.
        m_objLogicClass.SetDocZoom(-2)
    End Sub

    Private Sub c1cmdZoomFitPage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdZoomFitPage.Click
        m_objLogicClass.SetDocZoom(-1)
    End Sub

    Private Sub c1cmdExit_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdExit.Click
        Me.Close()
    End Sub

    Private Sub c1cmdHelp_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdHelp.Click
        m_objLogicClass.LaunchHelpFile("")
    End Sub

    Private Sub c1cmdBookmarks_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdBookmarks.Click
        m_objLogicClass.ShowHideOutlineTree()
    End Sub

    Private Sub c1cmdCopyText_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdCopyText.Click
        m_objLogicClass.ExtractText()
    End Sub

    Private Sub c1cmdFindNext_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdFindNext.Click
        ' Find Next and Find in This Document both search forward (True); only Find Previous
        ' passes False.
        m_objLogicClass.FindInPage(True)
    End Sub

    Private Sub c1cmdFindInThisDocument_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdFindInThisDocument.Click
        m_objLogicClass.FindInPage(True)
    End Sub

    Private Sub c1cmdFindPrev_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdFindPrev.Click
        m_objLogicClass.FindInPage(False)
    End Sub

    Private Sub c1cmdPrint_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1cmdPrint.Click
        m_objLogicClass.PrintDocument()
    End Sub

    Private Sub c1cmdTogglePageMode_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1CmdTogglePageMode.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer
        ' On the search tab GetViewer returns Nothing, and the property access below would then
        ' throw; no Try is present here.
        objViewer = GetViewer(tabMain.SelectedTab)
        ' The state flips, and the button image shows the mode just set: image 1 after continuous
        ' mode is turned off, image 0 after it is turned on.
        If objViewer.continuousMode = True Then
            objViewer.continuousMode = False
            c1CmdTogglePageMode.Image = Me.imlPageViewMode.Images(1)
        Else
            objViewer.continuousMode = True
            c1CmdTogglePageMode.Image = Me.imlPageViewMode.Images(0)
        End If
    End Sub

    Private Sub c1cmdSelectArea_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c1CmdSelectArea.Click
        Dim objViewer As AxXpdfViewer.AxXpdfViewer
        objViewer = GetViewer(tabMain.SelectedTab)
        ' Checked already holds the new state when Click fires. When it is unchecked, only
        ' ClearSelectedRect runs; m_boolSelectRectMode and the viewer's mouse-event settings are
        ' not touched in this branch.
        If c1CmdSelectArea.Checked = False Then
            m_objLogicClass.ClearSelectedRect()
            c1CmdSelectArea.Image = Me.imlSelectMode.Images(0)
        Else
            ' The viewer's mouse events to the form are turned off, so drags reach the viewer's own
            ' rectangle selection instead of the form's panning.
            m_boolSelectRectMode = True
            ' The three settings turn off forwarding of general mouse events, mouse-move events
            ' and button events.
            objViewer.enableMouseEvents = False
            objViewer.enableMouseMoveEvents = False
            objViewer.enableMouseBtnEvents = 0
            ' Image 1 marks select mode as on, and image 0 (set above) marks it as off.
            c1CmdSelectArea.Image = Me.imlSelectMode.Images(1)
        End If

    End Sub

    ''' <summary>
    ''' Writes the current page label for objViewer into txtPgNum. For the main viewer, the four
    ''' front-matter pages are left out of the count, and pages up to four are shown as lowercase
    ''' roman numerals.
    ''' </summary>
    Private Sub UpdatePageNumber(ByVal objViewer As AxXpdfViewer.AxXpdfViewer)
        Dim iPage As Integer
        ' The front-matter size of 4 is also written into GoToPage as iPageAdjustment, so the two
        ' values must change together.
        Dim iFrontMatterPages As Integer = 4
        Dim iCurrPage As Integer
        Dim strPgNum As String
        Dim iPageTens As Integer, iPageUnits As Integer

        Try
            iCurrPage = objViewer.currentPage
            ' numPages is the raw page count of the whole file, front matter included.
            iPage = objViewer.numPages

            'only main tab has additional front matter
            If objViewer Is Me.AxXpdfViewerMain Then
                ' The total shown for the main viewer leaves out the front matter; for example, a
                ' 30-page file is shown as "of 26".
                iPage = iPage - iFrontMatterPages

                'convert to main doc page # when required
                If iCurrPage > iFrontMatterPages Then
                    ' Example: raw page 7 becomes 7 - 4 = 3, so the label reads "3 of 26".
                    iCurrPage = iCurrPage - iFrontMatterPages
                    Me.txtPgNum.Text = iCurrPage & " of " & iPage
                    Exit Sub
                End If

                'not yet in main doc: use roman numerals
                iPageTens = iCurrPage \ 10
                ' The units table covers every value from 0 to 9, so strPgNum always ends up set
                ' when the tens digit is between 0 and 3.
                iPageUnits = iCurrPage Mod 10
                Select Case iPageTens
                    Case 0
                        strPgNum = ""
                    Case 1
                        strPgNum = "x"
                    Case 2
                        strPgNum = "xx"
                    Case 3
                        strPgNum = "xxx"
                End Select
                Select Case iPageUnits
                    Case 0
                        strPgNum = strPgNum & ""
                    Case 1
                        strPgNum = strPgNum & "i"
                    Case 2
                        strPgNum = strPgNum & "ii"
                    Case 3
                        strPgNum = strPgNum & "iii"
                    Case 4
                        strPgNum = strPgNum & "iv"
                    Case 5
                        strPgNum = strPgNum & "v"
                    Case 6
                        strPgNum = strPgNum & "vi"
                    Case 7
                        strPgNum = strPgNum & "vii"
                    Case 8
                        strPgNum = strPgNum & "viii"
                    Case 9
                        strPgNum = strPgNum & "ix"
                End Select
                Me.txtPgNum.Text = strPgNum
                Exit Sub
            End If

            ' Viewers other than the main one show plain raw numbering, for example "7 of 30".
            Me.txtPgNum.Text = iCurrPage & " of " & iPage
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called from GetViewer for any tab that is not the search tab, so every switch to a viewer
    ''' tab resets these enabled states.
    ''' </summary>
    Private Sub EnableViewerControls()
        Try
            ' The bookmark and TOC commands follow the outline tree, which exists only on the main
            ' tab, so they are enabled there and disabled on other viewer tabs.
            If Me.tabMain.SelectedTab Is Me.tabPgeMain Then
                Me.c1cmdBookmarks.Enabled = True
                Me.c1cmdExpandTOC.Enabled = True
                Me.c1cmdCollapseTOC.Enabled = True
                '[631] issue with landscape page; disable
                'printing pending resolution
                Me.c1cmdPrint.Enabled = False
                Me.c1cmdPrintPage.Enabled = False
            Else
                Me.c1cmdBookmarks.Enabled = False
                Me.c1cmdExpandTOC.Enabled = False
                Me.c1cmdCollapseTOC.Enabled = False
                ' Printing is enabled only on tabs other than main, which is the reverse of the
                ' bookmark and TOC commands.
                Me.c1cmdPrint.Enabled = True
                Me.c1cmdPrintPage.Enabled = True
            End If
            ' The commands from here on apply to every viewer, so they are enabled for any
            ' non-search tab.
            Me.c1CmdSelectArea.Enabled = True
            Me.c1cmdCopyText.Enabled = True
            Me.c1cmdSnapshot.Enabled = True
            Me.c1CmdTogglePageMode.Enabled = True
            Me.c1cmdZoomToRect.Enabled = True
            Me.c1cmdFindInThisDocument.Enabled = True
            Me.c1cmdCtrlTextFind.Enabled = True
            Me.c1cmdFindNext.Enabled = True
            Me.c1cmdFindPrev.Enabled = True
            Me.c1cmdZoomFactor.Enabled = True
            Me.c1cmdZoomIn.Enabled = True
            Me.c1CmdZoomOut.Enabled = True
            ' The bottom strip is shown again here and hidden again in DisableViewerControls.
            Me.panBottomStrip.Visible = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Called from GetViewer for the search tab, which has no viewer. This list disables the
    ''' commands that EnableViewerControls sets, and both methods must stay in step when commands
    ''' are added.
    ''' </summary>
    Private Sub DisableViewerControls()
        Try
            Me.c1CmdSelectArea.Enabled = False
            Me.c1cmdBookmarks.Enabled = False
            Me.c1cmdExpandTOC.Enabled = False
            Me.c1cmdCollapseTOC.Enabled = False
            Me.c1cmdCopyText.Enabled = False
            Me.c1cmdPrint.Enabled = False
            Me.c1cmdPrintPage.Enabled = False
            Me.c1cmdSnapshot.Enabled = False
            Me.c1cmdZoomToRect.Enabled = False
            Me.c1cmdFindInThisDocument.Enabled = False
            Me.c1cmdCtrlTextFind.Enabled = False
            Me.c1cmdFindNext.Enabled = False
            Me.c1cmdFindPrev.Enabled = False
            Me.c1cmdZoomFactor.Enabled = False
            Me.c1cmdZoomIn.Enabled = False
            Me.c1CmdZoomOut.Enabled = False
            Me.c1CmdTogglePageMode.Enabled = False
            'crude attempt to remove artifacts of viewer on screen
            Me.panBottomStrip.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Node spacing, multiline text and top alignment let long node labels wrap to several lines;
    ''' TreeView_Resize limits how wide each label can be.
    ''' </summary>
    Private Sub SetupTreeAppearance(ByVal objTree As Infragistics.Win.UltraWinTree.UltraTree)
        Try
            objTree.Override.NodeSpacingAfter = 3
            objTree.Override.NodeSpacingBefore = 2
            objTree.Override.Multiline = Infragistics.Win.DefaultableBoolean.True
            objTree.Override.NodeAppearance.FontData.Name = "Verdana"
            'issue 758 - won't let me lower below 10
            ' should fix bottom 'Annex line' artifact
            objTree.Override.NodeAppearance.FontData.SizeInPoints = 10
            objTree.Override.NodeAppearance.TextVAlign = Infragistics.Win.VAlign.Top
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads txtGoTo and moves the active viewer to that page. Arabic input is shifted past the
    ''' main tab's front matter, and roman input is limited to the front-matter pages. Invalid input
    ''' restores the page label, and the box is cleared afterwards.
    ''' </summary>
    Private Sub GoToPage()
        Dim iPageNumEntered As Integer
        Dim strUserInput As String
        Dim objCurrentViewer As AxXpdfViewer.AxXpdfViewer

        'tabs with front matter adjust directly
        Dim iPageAdjustment As Integer = 4
        Dim iCount As Integer
        Dim strRomanNums As String
        Try
            strUserInput = Me.txtGoTo.Text

            ' Val reads a leading number and returns 0 for input starting with a letter, so
            ' "12abc" counts as 12 while "iv" falls through to the roman branch.
            If Val(strUserInput) > 0 Then
                ' standard arabic numbers
                If Me.tabMain.SelectedTab Is Me.tabPgeMain Then
                    'adjust only for tabs w/ front matter
                    iPageNumEntered = CInt(Val(strUserInput)) + iPageAdjustment
                    objCurrentViewer = GetViewer(Me.tabMain.SelectedTab)
                    ' The lowest valid target is raw page 5, the first page after the front
                    ' matter, and the highest is numPages.
                    If iPageNumEntered >= (iPageAdjustment + 1) _
                        AndAlso iPageNumEntered <= objCurrentViewer.numPages Then
                        objCurrentViewer.currentPage = iPageNumEntered
                        UpdatePageNumber(objCurrentViewer)
                    Else
                        ' The message subtracts the adjustment again, so the user sees the number
                        ' they typed.
                        MsgBox("There is no page numbered '" & (iPageNumEntered - iPageAdjustment) & "' in this document", MsgBoxStyle.Information, "No Such Page")
                        ' Re-running UpdatePageNumber puts the correct label back into the page
                        ' box after the failed jump.
                        UpdatePageNumber(objCurrentViewer)
                    End If
                Else
                    'no non-arabic pagnums
                    iPageNumEntered = Val(strUserInput)
                    objCurrentViewer = GetViewer(Me.tabMain.SelectedTab)
                    If iPageNumEntered >= 1 _
                        AndAlso iPageNumEntered <= objCurrentViewer.numPages Then
                        objCurrentViewer.currentPage = iPageNumEntered
                        UpdatePageNumber(objCurrentViewer)
                    Else
                        MsgBox("There is no page numbered '" & iPageNumEntered & "' in this document", MsgBoxStyle.Information, "No Such Page")
                        UpdatePageNumber(objCurrentViewer)
                    End If
                End If
            ElseIf strUserInput.ToUpper.StartsWith("I") _
                OrElse strUserInput.ToUpper.StartsWith("V") _
                OrElse strUserInput.ToUpper.StartsWith("X") Then
                ' looks like a roman numeral
                strRomanNums = ""
                ' Collects the leading run of I, V and X characters and stops at the first other
                ' character; for example, "ivz" gives "iv". The original letter case is kept.
                For iCount = 0 To strUserInput.Length - 1
                    Select Case strUserInput.Substring(iCount, 1).ToUpper
                        Case "I", "V", "X"
                            strRomanNums = strRomanNums & strUserInput.Substring(iCount, 1)
                        Case Else
                            Exit For
                    End Select
                Next
                ' The converted value is accepted only if it falls between 1 and the front-matter
                ' count of 4.
                iPageNumEntered = m_objLogicClass.RomanToArabic(strRomanNums)
                objCurrentViewer = GetViewer(Me.tabMain.SelectedTab)
                If iPageNumEntered >= 1 _
                    AndAlso iPageNumEntered <= iPageAdjustment Then
                    ' Roman numbers are already raw page numbers, so no adjustment is applied.
                    objCurrentViewer.currentPage = iPageNumEntered
                    UpdatePageNumber(objCurrentViewer)
                Else
                    MsgBox("There is no page numbered '" & strRomanNums & "' in this document", MsgBoxStyle.Information, "No Such Page")
                    UpdatePageNumber(objCurrentViewer)
                End If
            Else
                'restore page num that we came from
                objCurrentViewer = GetViewer(Me.tabMain.SelectedTab)
                ' Input that is neither a positive number nor a roman numeral, such as an empty
                ' box, only restores the current page label.
                UpdatePageNumber(objCurrentViewer)
            End If

            ' Runs after every successful branch, so the box is empty for the next entry. An
            ' exception skips this step and leaves the text in place.
            Me.txtGoTo.Text = ""
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "     internal methods "

    ''' <summary>
    ''' Returns the viewer on objTab based on the tab's Tag text, compared without regard to case,
    ''' and as a side effect enables or disables the viewer toolbar. The search tab returns Nothing,
    ''' and so does any exception, after a message box is shown.
    ''' </summary>
    Friend Function GetViewer(ByVal objTab As TabPage) As AxXpdfViewer.AxXpdfViewer
        Try
            ' If Tag is Nothing, CStr yields Nothing and ToUpper throws, which ends in the error
            ' message box.
            If CStr(objTab.Tag).ToUpper = "SEARCH" Then
                ' Search results have no viewer, so callers get Nothing here and the viewer
                ' commands are disabled.
                GetViewer = Nothing
                DisableViewerControls()
            ElseIf CStr(objTab.Tag).ToUpper = "MAIN" Then
                'main viewer has some additional controls to deal with
                GetViewer = CType(objTab.Controls.Item(0).Controls.Item(0), AxXpdfViewer.AxXpdfViewer)
                EnableViewerControls()
            Else
                ' On other tabs, the viewer must be the tab's first control, or the cast fails
                ' into the Catch.
                GetViewer = CType(objTab.Controls.Item(0), AxXpdfViewer.AxXpdfViewer)
                EnableViewerControls()
            End If
        Catch ex As Exception
            MsgBox("Error in GetViewer" & ControlChars.NewLine & ex.Message, MsgBoxStyle.Information)
        End Try
    End Function

    ''' <summary>
    ''' Sets up the search-hit grid. Rows grow to fit multiline cells, the last column takes the
    ''' spare width, and the column captions are set by key.
    ''' </summary>
    Friend Sub SetGridAppearance()
        Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim objColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        ' Bands(0) is read before the Try, so a failure here reaches the caller instead of being
        ' swallowed.
        objBand = ugrdHitDetails.DisplayLayout.Bands(0)

        Try
            Me.ugrdHitDetails.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            objBand.Override.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            objBand.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree

            For Each objColumn In objBand.Columns
                Select Case objColumn.Key
                    ' ActualPageNum is kept in the row but hidden; DisplayPageNum is the visible
                    ' page column, and both get the caption "Page".
                    Case "ActualPageNum"
                        objColumn.Hidden = True
                        objColumn.Header.Caption = "Page"
                    Case "DisplayPageNum"
                        objColumn.Header.Caption = "Page"
                    Case "Context"
                        objColumn.Header.Caption = "Summary"
                End Select
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same layout to all three annex grids: no headers, whole-row selection on cell
    ''' click, multiline cells with automatic row height, and the Annex and Filename columns hidden.
    ''' </summary>
    Friend Sub SetAnnexGridAppearances()
        Dim objBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim objColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Try

            Me.ugrdAnnexA.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            Me.ugrdAnnexB.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
            Me.ugrdAnnexC.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

            Me.ugrdAnnexA.DisplayLayout.Bands(0).GroupHeadersVisible = False
            Me.ugrdAnnexA.DisplayLayout.Bands(0).HeaderVisible = False
            Me.ugrdAnnexA.DisplayLayout.Bands(0).ColHeadersVisible = False

            Me.ugrdAnnexB.DisplayLayout.Bands(0).GroupHeadersVisible = False
            Me.ugrdAnnexB.DisplayLayout.Bands(0).HeaderVisible = False
            Me.ugrdAnnexB.DisplayLayout.Bands(0).ColHeadersVisible = False

            Me.ugrdAnnexC.DisplayLayout.Bands(0).GroupHeadersVisible = False
            Me.ugrdAnnexC.DisplayLayout.Bands(0).HeaderVisible = False
            Me.ugrdAnnexC.DisplayLayout.Bands(0).ColHeadersVisible = False

            ' With RowSelect, a click anywhere in a row selects the entire row rather than a
            ' single cell.
            Me.ugrdAnnexA.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            Me.ugrdAnnexB.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            Me.ugrdAnnexC.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

            objBand = Me.ugrdAnnexA.DisplayLayout.Bands(0)
            objBand.Override.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            objBand.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
            ' Annex and Filename stay in the data rows but are hidden, so only the other columns
            ' are visible. Keys that are not listed are left unchanged.
            For Each objColumn In objBand.Columns
                Select Case objColumn.Key
                    Case "Annex"
                        objColumn.Header.Caption = "Annex"
                        objColumn.Hidden = True
                    Case "Filename"
                        objColumn.Header.Caption = "Filename"
                        objColumn.Hidden = True
                End Select
            Next

            objBand = Me.ugrdAnnexB.DisplayLayout.Bands(0)
            objBand.Override.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            objBand.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
            For Each objColumn In objBand.Columns
                Select Case objColumn.Key
                    Case "Annex"
                        objColumn.Header.Caption = "Annex"
                        objColumn.Hidden = True
                    Case "Filename"
                        objColumn.Header.Caption = "Filename"
                        objColumn.Hidden = True
                End Select
            Next

            objBand = Me.ugrdAnnexC.DisplayLayout.Bands(0)
            objBand.Override.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            objBand.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
            For Each objColumn In objBand.Columns
                Select Case objColumn.Key
                    Case "Annex"
                        objColumn.Header.Caption = "Annex"
                        objColumn.Hidden = True
                    Case "Filename"
                        objColumn.Header.Caption = "Filename"
                        objColumn.Hidden = True
                End Select
            Next

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
