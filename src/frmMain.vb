' Defines the main window as a partial Windows Forms class. The shown part holds the
' designer-style constructor, the disposal override, the control fields and a few private state
' fields. Construction runs the base Form constructor and then InitializeComponent, so the control
' fields are ready only once the constructor returns. The controls fall into groups: search
' options, a C1 toolbar of commands and links, page navigation, history buttons and highlight
' toggles. The private fields have no initializers, so every member that reads them shares
' whatever values other code has stored.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports dtSearch.Engine
Imports dtSearch.Win32.ViewerGUI
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree
Imports System.Deployment
Imports System.Xml.XPath
Imports System.Diagnostics.Process
Imports VB = Microsoft.VisualBasic
Imports XPDFLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base Form is built first, then InitializeComponent runs. The WithEvents control fields
    ''' stay Nothing until that call, so any setup that touches a control has to go after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only when disposing is True, which is the explicit Dispose
        ' path. On the finalizer path (False) other managed objects may already be gone, so they
        ' are left alone.
        If disposing Then
            ' The components container can remain Nothing when no non-visual components are placed
            ' on the form, which is why it is checked before Dispose is called.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the value of disposing is, so the form's own window and
        ' child controls are still released after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents optExactPhrase As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Because these fields are WithEvents, a handler declared with a Handles clause on a field is
    ''' attached when the field is assigned. It is detached when the field is reassigned or set to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents optAnyWords As System.Windows.Forms.RadioButton
    Friend WithEvents optNear As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDoSearch As System.Windows.Forms.Button
    ''' <summary>
    ''' Link fields and command fields are declared separately. Some links here, such as
    ''' c1cmdLinkPrint, have no command field with a matching name, and some commands, such as
    ''' c1cmdZoom100, have no matching link field.
    ''' </summary>
    Friend WithEvents c1cmdLinkSnapshot As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkCopyText As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkBookmarks As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1TopToolbar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents panSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents lblSearchStatus As System.Windows.Forms.Label
    Friend WithEvents panSearchInstructions As System.Windows.Forms.Panel
    Friend WithEvents panBottomStrip As System.Windows.Forms.Panel
    Friend WithEvents c1cmdLinkPrint As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkZoomOut As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkZoomFactor As C1.Win.C1Command.C1CommandLink
    Friend WithEvents rtfSearchHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents cboProximity As System.Windows.Forms.ComboBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblWords As System.Windows.Forms.Label
    Friend WithEvents c1cmdLinkAbout As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdAbout As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkCopyToHD As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdCopyToHD As C1.Win.C1Command.C1Command
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents optExpert As System.Windows.Forms.RadioButton
    Friend WithEvents cmdHowToSearch As System.Windows.Forms.Button
    Friend WithEvents chkFuzzy As System.Windows.Forms.CheckBox
    Friend WithEvents picHighlightOff As System.Windows.Forms.PictureBox
    Friend WithEvents picHighlightOnMini As System.Windows.Forms.PictureBox
    Friend WithEvents cmdHighlightColour As System.Windows.Forms.Button
    Friend WithEvents lblHighlightToggle As System.Windows.Forms.Label
    Friend WithEvents c1cmdLinkCollapseTOC As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdCollapseTOC As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkExpandTOC As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdExpandTOC As C1.Win.C1Command.C1Command
    Friend WithEvents chkStemming As System.Windows.Forms.CheckBox
    Friend WithEvents chkSynonym As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhonic As System.Windows.Forms.CheckBox
    Friend WithEvents cboFuzziness As System.Windows.Forms.ComboBox
    Friend WithEvents c1cmdZoom100 As C1.Win.C1Command.C1Command
    Friend WithEvents c1CmdZoomOut As C1.Win.C1Command.C1Command
    Friend WithEvents c1CmdZoomFitWidth As C1.Win.C1Command.C1Command
    Friend WithEvents lblWordsOfContext As System.Windows.Forms.Label
    Friend WithEvents cboWordsOfContext As System.Windows.Forms.ComboBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents panBottomStripControls As System.Windows.Forms.Panel
    Friend WithEvents panGoTo As System.Windows.Forms.Panel
    Friend WithEvents cmdGoToPage As System.Windows.Forms.Button
    Friend WithEvents txtGoTo As System.Windows.Forms.TextBox
    Friend WithEvents panPDFControls As System.Windows.Forms.Panel
    Friend WithEvents cmdFirstPage As System.Windows.Forms.Button
    Friend WithEvents cmdLastPage As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdFwd As System.Windows.Forms.Button
    Friend WithEvents txtPgNum As System.Windows.Forms.TextBox
    Friend WithEvents panHistory As System.Windows.Forms.Panel
    Friend WithEvents cmdHistoryBack As System.Windows.Forms.Button
    Friend WithEvents cmdHistoryForward As System.Windows.Forms.Button
    Friend WithEvents c1cmdLinkToggleHighlight As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdToggleHighlight As C1.Win.C1Command.C1Command
    Friend WithEvents picHighlightOn As System.Windows.Forms.PictureBox

#End Region

    ''' <summary>
    ''' None of these fields has an initializer, so they start as Nothing, 0, 0.0 and False. Any
    ''' member that reads m_objLogicClass before it is assigned gets Nothing.
    ''' </summary>
    Private m_objLogicClass As clsLogic
    Private m_intTicks As Integer
    Private m_boolSelectRectMode As Boolean
    Private m_boolMouseDown As Boolean
    Private m_dblMouseX As Double
    Private m_dblMouseY As Double
    Private m_iRot As Integer
End Class
