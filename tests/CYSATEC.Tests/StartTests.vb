Imports CYSATEC
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The jobs of the start: Sub Main's setup, the licence check, the viewer's registration, About
''' and Exit. The tests never show frmMain, whose Load runs the licence check.
''' </summary>
Public Class StartTests

    Private Const CLSID_KEY As String = "SOFTWARE\Classes\CLSID\{4971A1E0-2254-11D7-BD2E-08004608C318}"

    <Fact>
    Public Sub StartSetsThePathRegistersTheViewerAndJoinsTheLogic()
        Dim frm As frmMain = modMain.StartProgram()

        Assert.Equal(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), gPath)
        Using objKey As RegistryKey = Registry.LocalMachine.OpenSubKey(CLSID_KEY & "\InprocServer32")
            Assert.Equal(gPath & "\XPdfViewer.ocx", objKey.GetValue(Nothing))
        End Using
        ' The tree's resize handler sizes its labels only when the form has its clsLogic.
        frm.panTree.Width = 300
        Assert.Equal(frm.utvTree.Width - frm.utvTree.Indent * 5, frm.utvTree.Override.MaxLabelWidth)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub NoPasswordAndAWrongPasswordBothFailTheLicenceCheck()
        Dim frm As New frmMain
        Dim objLogic As New clsLogic(frm)

        Assert.NotEqual(9257, objLogic.ComputedPCV)
        AnswerNextDialog(Sub(dlg As Form)
                             FindControl(Of TextBox)(dlg).Text = "not the password"
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        objLogic.Pr()
        Assert.NotEqual(0, objLogic.ComputedPCV)
        Assert.NotEqual(9257, objLogic.ComputedPCV)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub RegistrationInstallsRepairsAndKeepsAnExistingViewer()
        Dim objRegister As New clsRegisterPDFViewer
        Dim sMsg As String = ""
        Dim strOCX As String = GetType(StartTests).Assembly.Location

        objRegister.PathToOCX = "/nowhere/XPdfViewer.ocx"
        Assert.True(objRegister.CheckOCXRegistration(sMsg))
        Using objKey As RegistryKey = Registry.LocalMachine.OpenSubKey(CLSID_KEY & "\InprocServer32", True)
            Assert.Equal("/nowhere/XPdfViewer.ocx", objKey.GetValue(Nothing))
            ' A spoilt value is written again on the next check.
            objKey.SetValue("ThreadingModel", "Free")
        End Using
        Assert.True(objRegister.CheckOCXRegistration(sMsg))
        Using objKey As RegistryKey = Registry.LocalMachine.OpenSubKey(CLSID_KEY & "\InprocServer32", True)
            Assert.Equal("Apartment", objKey.GetValue("ThreadingModel"))
            ' A registered viewer file that exists is kept.
            objKey.SetValue(Nothing, strOCX)
        End Using
        Assert.True(objRegister.CheckOCXRegistration(sMsg))
        Using objKey As RegistryKey = Registry.LocalMachine.OpenSubKey(CLSID_KEY & "\InprocServer32")
            Assert.Equal(strOCX, objKey.GetValue(Nothing))
        End Using
        ' A complete registration of the current user's own gives way to a new one for the machine.
        GetType(clsRegisterPDFViewer).GetMethod("InstallRegKeys", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objRegister, New Object() {"HKCU"})
        Registry.LocalMachine.DeleteSubKeyTree(CLSID_KEY)
        Assert.True(objRegister.CheckOCXRegistration(sMsg))
        Assert.Null(Registry.CurrentUser.OpenSubKey(CLSID_KEY))
        Assert.NotNull(Registry.LocalMachine.OpenSubKey(CLSID_KEY & "\InprocServer32"))
        Assert.Equal("", sMsg)
    End Sub

    <Fact>
    Public Sub AboutOpensItsWindowAndExitClosesTheProgram()
        Dim frm As frmMain = modMain.StartProgram()
        Dim strSeen As String = ""
        Dim boolClosing As Boolean

        AnswerNextDialog(Sub(dlg As Form)
                             strSeen = dlg.GetType.Name & ": " & FindControl(Of Label)(dlg, "lblCopyright").Text
                             FindButton(dlg, "OK").PerformClick()
                         End Sub)
        frm.c1cmdLinkAbout.PerformClick()
        Assert.Equal("frmAbout: © Ralvatro Publications 2007", strSeen)

        AddHandler frm.Closing, Sub() boolClosing = True
        Dim hWnd As IntPtr = frm.Handle
        frm.c1cmdLinkExit.PerformClick()
        Assert.True(boolClosing)
        Assert.True(frm.IsDisposed)
    End Sub

End Class
