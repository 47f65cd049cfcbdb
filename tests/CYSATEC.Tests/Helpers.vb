Imports CYSATEC
Imports System.Reflection

''' <summary>
''' What the tests do as a user would: answer a modal window, find a control, raise a control's
''' event, and open the book as the start does up to the licence check, then as frmMain_Load goes
''' on behind it.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Acts on the next modal window as a user would, once it is open.
    ''' </summary>
    Friend Sub AnswerNextDialog(ByVal actAnswer As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each dlg As Form In Application.OpenForms
                                     If dlg.Modal AndAlso dlg.Visible Then
                                         tmr.Stop()
                                         actAnswer(dlg)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Every control of type T inside ctlParent, at any depth, each before its own children.
    ''' </summary>
    Friend Iterator Function AllControls(Of T As Control)(ByVal ctlParent As Control) As IEnumerable(Of T)
        For Each ctl As Control In ctlParent.Controls
            If TypeOf ctl Is T Then Yield CType(ctl, T)
            For Each ctlChild As T In AllControls(Of T)(ctl)
                Yield ctlChild
            Next
        Next
    End Function

    Friend Function FindControl(Of T As Control)(ByVal ctlParent As Control, Optional ByVal strName As String = "") As T
        Return AllControls(Of T)(ctlParent).FirstOrDefault(Function(ctl) strName = "" OrElse ctl.Name = strName)
    End Function

    Friend Function FindButton(ByVal ctlParent As Control, ByVal strText As String) As Button
        Return AllControls(Of Button)(ctlParent).FirstOrDefault(Function(btn) btn.Text.Replace("&", "") = strText)
    End Function

    ''' <summary>
    ''' Raises a control's event through its On... method, as the control does on user input.
    ''' </summary>
    Friend Sub Raise(ByVal ctl As Control, ByVal strOnMethod As String, ByVal e As EventArgs)
        ctl.GetType.GetMethod(strOnMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>
    ''' A private field, for state that no public member gives: the program's logic class, a message
    ''' box's text, a viewer's scroll offsets and rotation.
    ''' </summary>
    Friend Function PrivateField(ByVal obj As Object, ByVal strName As String) As FieldInfo
        Return obj.GetType.GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>
    ''' The text of a message box (Mono's message box draws it and keeps it in a private field).
    ''' </summary>
    Friend Function MessageText(ByVal dlg As Form) As String
        Return CStr(PrivateField(dlg, "msgbox_text").GetValue(dlg))
    End Function

    ''' <summary>
    ''' Selects a grid row as a click on it does: the current cell of the grid's inner DataGridView
    ''' moves to the row, which selects it alone.
    ''' </summary>
    Friend Sub ClickRow(ByVal objGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal iRow As Integer)
        Dim dgv As DataGridView = FindControl(Of DataGridView)(objGrid)
        dgv.CurrentCell = dgv.Rows(iRow).Cells.Cast(Of DataGridViewCell).First(Function(objCell) objCell.Visible)
    End Sub

    Friend Sub PressEnter(ByVal txt As TextBox, ByVal strText As String)
        txt.Text = strText
        Raise(txt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' The start's frmMain and clsLogic, with the steps frmMain_Load takes after the licence check
    ''' that load the book (the check itself is never passed).
    ''' </summary>
    Friend Function OpenBook(ByRef objLogic As clsLogic) As frmMain
        Dim frm As frmMain = modMain.StartProgram()

        objLogic = CType(PrivateField(frm, "m_objLogicClass").GetValue(frm), clsLogic)
        objLogic.GetSearchPrefs(frm)
        objLogic.LoadPDFs()
        For Each axViewer As AxXpdfViewer.AxXpdfViewer In {frm.AxXpdfViewerMain, frm.AxXpdfViewerAnnexA, frm.AxXpdfViewerAnnexB, frm.AxXPDFViewerAnnexC}
            axViewer.enableMouseEvents = True
            axViewer.enableMouseMoveEvents = True
            axViewer.enableMouseBtnEvents = &H7FFF
            axViewer.continuousMode = True
        Next
        Return frm
    End Function

End Module
