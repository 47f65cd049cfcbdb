''' <summary>
''' The start of the program and its globals.
''' </summary>
Module modMain

    ' The folder the program runs from; the book files lie beside it.
    Public gPath As String
    ' The last real width of the table of contents, kept while the tree is hidden.
    Public g_intTOCWidth As Integer

    Public Sub Main()
        Application.Run(StartProgram())
    End Sub

    ''' <summary>
    ''' Checks the viewer's registration, then creates frmMain and the clsLogic that serves it. When
    ''' the viewer cannot be registered the reason is shown and the program ends.
    ''' </summary>
    Friend Function StartProgram() As frmMain
        Dim objRegister As New clsRegisterPDFViewer
        Dim sMsg As String = ""
        Dim objMainForm As frmMain

        gPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        objRegister.PathToOCX = gPath & "\XPdfViewer.ocx"
        If Not objRegister.CheckOCXRegistration(sMsg) Then
            MsgBox(sMsg, MsgBoxStyle.Critical, "Bridge Procedures Guide 4th Ed")
            End
        End If

        objMainForm = New frmMain
        objMainForm.LogicClass = New clsLogic(objMainForm)
        Return objMainForm
    End Function

End Module
