Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panBottomStrip = New System.Windows.Forms.Panel
        Me.panBottomStripControls = New System.Windows.Forms.Panel
        Me.panHistory = New System.Windows.Forms.Panel
        Me.cmdHistoryBack = New System.Windows.Forms.Button
        Me.cmdHistoryForward = New System.Windows.Forms.Button
        Me.panPDFControls = New System.Windows.Forms.Panel
        Me.cmdFirstPage = New System.Windows.Forms.Button
        Me.cmdLastPage = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdFwd = New System.Windows.Forms.Button
        Me.txtPgNum = New System.Windows.Forms.TextBox
        Me.panGoTo = New System.Windows.Forms.Panel
        Me.cmdGoToPage = New System.Windows.Forms.Button
        Me.txtGoTo = New System.Windows.Forms.TextBox
        Me.panMain = New System.Windows.Forms.Panel
        Me.picICSLogo = New System.Windows.Forms.PictureBox
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabPgeMain = New System.Windows.Forms.TabPage
        Me.panMainDocument = New System.Windows.Forms.Panel
        Me.AxXpdfViewerMain = New AxXpdfViewer.AxXpdfViewer
        Me.splVertSplitter = New System.Windows.Forms.Splitter
        Me.panTree = New System.Windows.Forms.Panel
        Me.utvTree = New Infragistics.Win.UltraWinTree.UltraTree
        Me.tabPgeSearch = New System.Windows.Forms.TabPage
        Me.panSearchInstructions = New System.Windows.Forms.Panel
        Me.rtfSearchHelp = New System.Windows.Forms.RichTextBox
        Me.ugrdHitDetails = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.panSearchStatus = New System.Windows.Forms.Panel
        Me.lblSearchStatus = New System.Windows.Forms.Label
        Me.panSearchInput = New System.Windows.Forms.Panel
        Me.picGridHighlightColour = New System.Windows.Forms.PictureBox
        Me.lblHighlightToggle = New System.Windows.Forms.Label
        Me.cmdHighlightColour = New System.Windows.Forms.Button
        Me.picPDFHighlightColour = New System.Windows.Forms.PictureBox
        Me.picHighlightOnMini = New System.Windows.Forms.PictureBox
        Me.picHighlightOff = New System.Windows.Forms.PictureBox
        Me.picHighlightOn = New System.Windows.Forms.PictureBox
        Me.lblWords = New System.Windows.Forms.Label
        Me.cboProximity = New System.Windows.Forms.ComboBox
        Me.txtSearchTerm = New System.Windows.Forms.TextBox
        Me.grpAdvancedOptions = New System.Windows.Forms.GroupBox
        Me.cboFuzziness = New System.Windows.Forms.ComboBox
        Me.chkPhonic = New System.Windows.Forms.CheckBox
        Me.chkSynonym = New System.Windows.Forms.CheckBox
        Me.chkStemming = New System.Windows.Forms.CheckBox
        Me.chkFuzzy = New System.Windows.Forms.CheckBox
        Me.cmdHowToSearch = New System.Windows.Forms.Button
        Me.optExpert = New System.Windows.Forms.RadioButton
        Me.optExactPhrase = New System.Windows.Forms.RadioButton
        Me.optAnyWords = New System.Windows.Forms.RadioButton
        Me.optNear = New System.Windows.Forms.RadioButton
        Me.cmdDoSearch = New System.Windows.Forms.Button
        Me.grpContext = New System.Windows.Forms.GroupBox
        Me.lblWordsOfContext = New System.Windows.Forms.Label
        Me.cboWordsOfContext = New System.Windows.Forms.ComboBox
        Me.tabPgeChecklist1 = New System.Windows.Forms.TabPage
        Me.AxXpdfViewerAnnexA = New AxXpdfViewer.AxXpdfViewer
        Me.splAnnexA = New System.Windows.Forms.Splitter
        Me.ugrpAnnexAGrid = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.ugrpPanelAnnexAGrid = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.ugrdAnnexA = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.tabPgeChecklist2 = New System.Windows.Forms.TabPage
        Me.AxXpdfViewerAnnexB = New AxXpdfViewer.AxXpdfViewer
        Me.splAnnexB = New System.Windows.Forms.Splitter
        Me.ugrpAnnexBGrid = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.ugrpPanelAnnexBGrid = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.ugrdAnnexB = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.tabPgeChecklist3 = New System.Windows.Forms.TabPage
        Me.AxXPDFViewerAnnexC = New AxXpdfViewer.AxXpdfViewer
        Me.splAnnexC = New System.Windows.Forms.Splitter
        Me.ugrpAnnexCGrid = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.ugrpPanelAnnexCGrid = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.ugrdAnnexC = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.c1TopToolbar = New C1.Win.C1Command.C1ToolBar
        Me.c1cmdLinkBookmarks = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdBookmarks = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkCollapseTOC = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdCollapseTOC = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkExpandTOC = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdExpandTOC = New C1.Win.C1Command.C1Command
        Me.c1CmdLinkSelectArea = New C1.Win.C1Command.C1CommandLink
        Me.c1CmdSelectArea = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkSnapshot = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdSnapshot = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkCopyText = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdCopyText = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkPrint = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdPrint = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomOut = New C1.Win.C1Command.C1CommandLink
        Me.c1CmdZoomOut = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomFactor = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoomFactor = New C1.Win.C1Command.C1CommandMenu
        Me.c1cmdLinkZoom25 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom25 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom50 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom50 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom100 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom100 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom150 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom150 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom200 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom200 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom400 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom400 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoom800 = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoom800 = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomFitWidth = New C1.Win.C1Command.C1CommandLink
        Me.c1CmdZoomFitWidth = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomFitPage = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoomFitPage = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomIn = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoomIn = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkZoomToRect = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdZoomToRect = New C1.Win.C1Command.C1Command
        Me.c1CmdLinkTogglePageMode = New C1.Win.C1Command.C1CommandLink
        Me.c1CmdTogglePageMode = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkLabelFind = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdFindInThisDocument = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkTextFind = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdCtrlTextFind = New C1.Win.C1Command.C1CommandControl
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.c1cmdLinkFindPrev = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdFindPrev = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkFindNext = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdFindNext = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkToggleHighlight = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdToggleHighlight = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkCopyToHD = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdCopyToHD = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkHelp = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdHelp = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkAbout = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdAbout = New C1.Win.C1Command.C1Command
        Me.c1cmdLinkExit = New C1.Win.C1Command.C1CommandLink
        Me.c1cmdExit = New C1.Win.C1Command.C1Command
        Me.c1cmdPrintPage = New C1.Win.C1Command.C1Command
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.imlPageViewMode = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.imlSelectMode = New System.Windows.Forms.ImageList(Me.components)
        Me.panBottomStrip.SuspendLayout()
        Me.panBottomStripControls.SuspendLayout()
        Me.panHistory.SuspendLayout()
        Me.panPDFControls.SuspendLayout()
        Me.panGoTo.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabPgeMain.SuspendLayout()
        Me.panMainDocument.SuspendLayout()
        CType(Me.AxXpdfViewerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTree.SuspendLayout()
        CType(Me.utvTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPgeSearch.SuspendLayout()
        Me.panSearchInstructions.SuspendLayout()
        CType(Me.ugrdHitDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSearchStatus.SuspendLayout()
        Me.panSearchInput.SuspendLayout()
        Me.grpAdvancedOptions.SuspendLayout()
        Me.grpContext.SuspendLayout()
        Me.tabPgeChecklist1.SuspendLayout()
        CType(Me.AxXpdfViewerAnnexA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugrpAnnexAGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpAnnexAGrid.SuspendLayout()
        Me.ugrpPanelAnnexAGrid.SuspendLayout()
        CType(Me.ugrdAnnexA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPgeChecklist2.SuspendLayout()
        CType(Me.AxXpdfViewerAnnexB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugrpAnnexBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpAnnexBGrid.SuspendLayout()
        Me.ugrpPanelAnnexBGrid.SuspendLayout()
        CType(Me.ugrdAnnexB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPgeChecklist3.SuspendLayout()
        CType(Me.AxXPDFViewerAnnexC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugrpAnnexCGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpAnnexCGrid.SuspendLayout()
        Me.ugrpPanelAnnexCGrid.SuspendLayout()
        CType(Me.ugrdAnnexC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c1TopToolbar.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottomStrip
        '
        Me.panBottomStrip.BackColor = System.Drawing.SystemColors.ControlDark
        Me.panBottomStrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panBottomStrip.Controls.Add(Me.panBottomStripControls)
        Me.panBottomStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottomStrip.Location = New System.Drawing.Point(0, 694)
        Me.panBottomStrip.Name = "panBottomStrip"
        Me.panBottomStrip.Size = New System.Drawing.Size(1200, 24)
        Me.panBottomStrip.TabIndex = 0
        '
        'panBottomStripControls
        '
        Me.panBottomStripControls.Controls.Add(Me.panHistory)
        Me.panBottomStripControls.Controls.Add(Me.panPDFControls)
        Me.panBottomStripControls.Controls.Add(Me.panGoTo)
        Me.panBottomStripControls.Location = New System.Drawing.Point(216, -2)
        Me.panBottomStripControls.Name = "panBottomStripControls"
        Me.panBottomStripControls.Size = New System.Drawing.Size(744, 24)
        Me.panBottomStripControls.TabIndex = 18
        '
        'panHistory
        '
        Me.panHistory.Controls.Add(Me.cmdHistoryBack)
        Me.panHistory.Controls.Add(Me.cmdHistoryForward)
        Me.panHistory.Location = New System.Drawing.Point(0, 0)
        Me.panHistory.Name = "panHistory"
        Me.panHistory.Size = New System.Drawing.Size(240, 24)
        Me.panHistory.TabIndex = 18
        '
        'cmdHistoryBack
        '
        Me.cmdHistoryBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHistoryBack.Location = New System.Drawing.Point(0, 2)
        Me.cmdHistoryBack.Name = "cmdHistoryBack"
        Me.cmdHistoryBack.Size = New System.Drawing.Size(112, 20)
        Me.cmdHistoryBack.TabIndex = 18
        Me.cmdHistoryBack.Text = "Back"
        '
        'cmdHistoryForward
        '
        Me.cmdHistoryForward.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHistoryForward.Location = New System.Drawing.Point(136, 2)
        Me.cmdHistoryForward.Name = "cmdHistoryForward"
        Me.cmdHistoryForward.Size = New System.Drawing.Size(104, 20)
        Me.cmdHistoryForward.TabIndex = 17
        Me.cmdHistoryForward.Text = "Forward"
        '
        'panPDFControls
        '
        Me.panPDFControls.Controls.Add(Me.cmdFirstPage)
        Me.panPDFControls.Controls.Add(Me.cmdLastPage)
        Me.panPDFControls.Controls.Add(Me.cmdBack)
        Me.panPDFControls.Controls.Add(Me.cmdFwd)
        Me.panPDFControls.Controls.Add(Me.txtPgNum)
        Me.panPDFControls.Location = New System.Drawing.Point(295, 0)
        Me.panPDFControls.Name = "panPDFControls"
        Me.panPDFControls.Size = New System.Drawing.Size(154, 24)
        Me.panPDFControls.TabIndex = 16
        '
        'cmdFirstPage
        '
        Me.cmdFirstPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirstPage.Image = CType(resources.GetObject("cmdFirstPage.Image"), System.Drawing.Image)
        Me.cmdFirstPage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFirstPage.Location = New System.Drawing.Point(0, 2)
        Me.cmdFirstPage.Name = "cmdFirstPage"
        Me.cmdFirstPage.Size = New System.Drawing.Size(22, 20)
        Me.cmdFirstPage.TabIndex = 16
        '
        'cmdLastPage
        '
        Me.cmdLastPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLastPage.Image = CType(resources.GetObject("cmdLastPage.Image"), System.Drawing.Image)
        Me.cmdLastPage.Location = New System.Drawing.Point(134, 2)
        Me.cmdLastPage.Name = "cmdLastPage"
        Me.cmdLastPage.Size = New System.Drawing.Size(22, 20)
        Me.cmdLastPage.TabIndex = 15
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBack.Location = New System.Drawing.Point(22, 2)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(20, 20)
        Me.cmdBack.TabIndex = 13
        '
        'cmdFwd
        '
        Me.cmdFwd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFwd.Image = CType(resources.GetObject("cmdFwd.Image"), System.Drawing.Image)
        Me.cmdFwd.Location = New System.Drawing.Point(114, 2)
        Me.cmdFwd.Name = "cmdFwd"
        Me.cmdFwd.Size = New System.Drawing.Size(20, 20)
        Me.cmdFwd.TabIndex = 12
        '
        'txtPgNum
        '
        Me.txtPgNum.AutoSize = False
        Me.txtPgNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPgNum.Location = New System.Drawing.Point(42, 1)
        Me.txtPgNum.Name = "txtPgNum"
        Me.txtPgNum.Size = New System.Drawing.Size(72, 20)
        Me.txtPgNum.TabIndex = 14
        Me.txtPgNum.Text = "1"
        Me.txtPgNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'panGoTo
        '
        Me.panGoTo.Controls.Add(Me.cmdGoToPage)
        Me.panGoTo.Controls.Add(Me.txtGoTo)
        Me.panGoTo.Location = New System.Drawing.Point(504, 0)
        Me.panGoTo.Name = "panGoTo"
        Me.panGoTo.Size = New System.Drawing.Size(240, 24)
        Me.panGoTo.TabIndex = 0
        '
        'cmdGoToPage
        '
        Me.cmdGoToPage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoToPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToPage.Location = New System.Drawing.Point(8, 2)
        Me.cmdGoToPage.Name = "cmdGoToPage"
        Me.cmdGoToPage.Size = New System.Drawing.Size(80, 20)
        Me.cmdGoToPage.TabIndex = 16
        Me.cmdGoToPage.Text = "Go To Page"
        '
        'txtGoTo
        '
        Me.txtGoTo.AutoSize = False
        Me.txtGoTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGoTo.Location = New System.Drawing.Point(88, 1)
        Me.txtGoTo.Name = "txtGoTo"
        Me.txtGoTo.Size = New System.Drawing.Size(64, 20)
        Me.txtGoTo.TabIndex = 0
        Me.txtGoTo.Text = ""
        Me.txtGoTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'panMain
        '
        Me.panMain.Controls.Add(Me.picICSLogo)
        Me.panMain.Controls.Add(Me.tabMain)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 40)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1200, 654)
        Me.panMain.TabIndex = 2
        '
        'picICSLogo
        '
        Me.picICSLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picICSLogo.BackColor = System.Drawing.Color.White
        Me.picICSLogo.Image = CType(resources.GetObject("picICSLogo.Image"), System.Drawing.Image)
        Me.picICSLogo.Location = New System.Drawing.Point(6, 528)
        Me.picICSLogo.Name = "picICSLogo"
        Me.picICSLogo.Size = New System.Drawing.Size(110, 110)
        Me.picICSLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picICSLogo.TabIndex = 4
        Me.picICSLogo.TabStop = False
        '
        'tabMain
        '
        Me.tabMain.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tabMain.Controls.Add(Me.tabPgeMain)
        Me.tabMain.Controls.Add(Me.tabPgeSearch)
        Me.tabMain.Controls.Add(Me.tabPgeChecklist1)
        Me.tabMain.Controls.Add(Me.tabPgeChecklist2)
        Me.tabMain.Controls.Add(Me.tabPgeChecklist3)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.ImageList = Me.ImageList1
        Me.tabMain.ItemSize = New System.Drawing.Size(82, 118)
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Multiline = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(2, 4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1200, 654)
        Me.tabMain.TabIndex = 3
        Me.tabMain.Tag = ""
        '
        'tabPgeMain
        '
        Me.tabPgeMain.BackColor = System.Drawing.SystemColors.Control
        Me.tabPgeMain.Controls.Add(Me.panMainDocument)
        Me.tabPgeMain.ImageIndex = 0
        Me.tabPgeMain.Location = New System.Drawing.Point(122, 4)
        Me.tabPgeMain.Name = "tabPgeMain"
        Me.tabPgeMain.Size = New System.Drawing.Size(1074, 646)
        Me.tabPgeMain.TabIndex = 0
        Me.tabPgeMain.Tag = "MAIN"
        '
        'panMainDocument
        '
        Me.panMainDocument.Controls.Add(Me.AxXpdfViewerMain)
        Me.panMainDocument.Controls.Add(Me.splVertSplitter)
        Me.panMainDocument.Controls.Add(Me.panTree)
        Me.panMainDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainDocument.Location = New System.Drawing.Point(0, 0)
        Me.panMainDocument.Name = "panMainDocument"
        Me.panMainDocument.Size = New System.Drawing.Size(1074, 646)
        Me.panMainDocument.TabIndex = 0
        '
        'AxXpdfViewerMain
        '
        Me.AxXpdfViewerMain.ContainingControl = Me
        Me.AxXpdfViewerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXpdfViewerMain.Enabled = True
        Me.AxXpdfViewerMain.Location = New System.Drawing.Point(224, 0)
        Me.AxXpdfViewerMain.Name = "AxXpdfViewerMain"
        Me.AxXpdfViewerMain.OcxState = CType(resources.GetObject("AxXpdfViewerMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXpdfViewerMain.Size = New System.Drawing.Size(850, 646)
        Me.AxXpdfViewerMain.TabIndex = 4
        '
        'splVertSplitter
        '
        Me.splVertSplitter.Location = New System.Drawing.Point(220, 0)
        Me.splVertSplitter.Name = "splVertSplitter"
        Me.splVertSplitter.Size = New System.Drawing.Size(4, 646)
        Me.splVertSplitter.TabIndex = 3
        Me.splVertSplitter.TabStop = False
        '
        'panTree
        '
        Me.panTree.Controls.Add(Me.utvTree)
        Me.panTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.panTree.Location = New System.Drawing.Point(0, 0)
        Me.panTree.Name = "panTree"
        Me.panTree.Size = New System.Drawing.Size(220, 646)
        Me.panTree.TabIndex = 2
        '
        'utvTree
        '
        Me.utvTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utvTree.Location = New System.Drawing.Point(0, 0)
        Me.utvTree.Name = "utvTree"
        Me.utvTree.Size = New System.Drawing.Size(220, 646)
        Me.utvTree.TabIndex = 0
        '
        'tabPgeSearch
        '
        Me.tabPgeSearch.Controls.Add(Me.panSearchInstructions)
        Me.tabPgeSearch.Controls.Add(Me.ugrdHitDetails)
        Me.tabPgeSearch.Controls.Add(Me.panSearchStatus)
        Me.tabPgeSearch.Controls.Add(Me.panSearchInput)
        Me.tabPgeSearch.ImageIndex = 1
        Me.tabPgeSearch.Location = New System.Drawing.Point(122, 4)
        Me.tabPgeSearch.Name = "tabPgeSearch"
        Me.tabPgeSearch.Size = New System.Drawing.Size(1074, 646)
        Me.tabPgeSearch.TabIndex = 7
        Me.tabPgeSearch.Tag = "SEARCH"
        '
        'panSearchInstructions
        '
        Me.panSearchInstructions.Controls.Add(Me.rtfSearchHelp)
        Me.panSearchInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSearchInstructions.Location = New System.Drawing.Point(0, 136)
        Me.panSearchInstructions.Name = "panSearchInstructions"
        Me.panSearchInstructions.Size = New System.Drawing.Size(1074, 510)
        Me.panSearchInstructions.TabIndex = 7
        '
        'rtfSearchHelp
        '
        Me.rtfSearchHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtfSearchHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.rtfSearchHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfSearchHelp.Location = New System.Drawing.Point(0, 0)
        Me.rtfSearchHelp.Name = "rtfSearchHelp"
        Me.rtfSearchHelp.ReadOnly = True
        Me.rtfSearchHelp.Size = New System.Drawing.Size(1074, 510)
        Me.rtfSearchHelp.TabIndex = 0
        Me.rtfSearchHelp.Text = ""
        '
        'ugrdHitDetails
        '
        Me.ugrdHitDetails.DisplayLayout.GroupByBox.Hidden = True
        Me.ugrdHitDetails.DisplayLayout.InterBandSpacing = 10
        Me.ugrdHitDetails.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdHitDetails.DisplayLayout.MaxRowScrollRegions = 1
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BorderColor = System.Drawing.Color.Red
        Appearance1.BorderColor2 = System.Drawing.Color.Red
        Appearance1.ForeColor = System.Drawing.Color.Black
        Me.ugrdHitDetails.DisplayLayout.Override.ActiveRowAppearance = Appearance1
        Me.ugrdHitDetails.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.ugrdHitDetails.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdHitDetails.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdHitDetails.DisplayLayout.Override.CellPadding = 0
        Me.ugrdHitDetails.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.ugrdHitDetails.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugrdHitDetails.DisplayLayout.Override.RowSelectorWidth = 20
        Me.ugrdHitDetails.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.ugrdHitDetails.DisplayLayout.Override.RowSpacingAfter = 1
        Me.ugrdHitDetails.DisplayLayout.Override.RowSpacingBefore = 3
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColor2 = System.Drawing.Color.White
        Appearance2.BorderColor = System.Drawing.Color.Red
        Appearance2.BorderColor2 = System.Drawing.Color.Red
        Appearance2.ForeColor = System.Drawing.Color.Black
        Me.ugrdHitDetails.DisplayLayout.Override.SelectedRowAppearance = Appearance2
        Me.ugrdHitDetails.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdHitDetails.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugrdHitDetails.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdHitDetails.DisplayLayout.RowConnectorColor = System.Drawing.Color.Gray
        Me.ugrdHitDetails.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.ugrdHitDetails.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdHitDetails.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdHitDetails.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.ugrdHitDetails.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugrdHitDetails.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrdHitDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdHitDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugrdHitDetails.Location = New System.Drawing.Point(0, 136)
        Me.ugrdHitDetails.Name = "ugrdHitDetails"
        Me.ugrdHitDetails.Size = New System.Drawing.Size(1074, 510)
        Me.ugrdHitDetails.TabIndex = 6
        Me.ugrdHitDetails.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'panSearchStatus
        '
        Me.panSearchStatus.Controls.Add(Me.lblSearchStatus)
        Me.panSearchStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.panSearchStatus.Location = New System.Drawing.Point(0, 112)
        Me.panSearchStatus.Name = "panSearchStatus"
        Me.panSearchStatus.Size = New System.Drawing.Size(1074, 24)
        Me.panSearchStatus.TabIndex = 4
        '
        'lblSearchStatus
        '
        Me.lblSearchStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchStatus.Name = "lblSearchStatus"
        Me.lblSearchStatus.Size = New System.Drawing.Size(1074, 24)
        Me.lblSearchStatus.TabIndex = 0
        Me.lblSearchStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panSearchInput
        '
        Me.panSearchInput.AutoScroll = True
        Me.panSearchInput.AutoScrollMinSize = New System.Drawing.Size(880, 10)
        Me.panSearchInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSearchInput.Controls.Add(Me.picGridHighlightColour)
        Me.panSearchInput.Controls.Add(Me.lblHighlightToggle)
        Me.panSearchInput.Controls.Add(Me.cmdHighlightColour)
        Me.panSearchInput.Controls.Add(Me.picPDFHighlightColour)
        Me.panSearchInput.Controls.Add(Me.picHighlightOnMini)
        Me.panSearchInput.Controls.Add(Me.picHighlightOff)
        Me.panSearchInput.Controls.Add(Me.picHighlightOn)
        Me.panSearchInput.Controls.Add(Me.lblWords)
        Me.panSearchInput.Controls.Add(Me.cboProximity)
        Me.panSearchInput.Controls.Add(Me.txtSearchTerm)
        Me.panSearchInput.Controls.Add(Me.grpAdvancedOptions)
        Me.panSearchInput.Controls.Add(Me.cmdHowToSearch)
        Me.panSearchInput.Controls.Add(Me.optExpert)
        Me.panSearchInput.Controls.Add(Me.optExactPhrase)
        Me.panSearchInput.Controls.Add(Me.optAnyWords)
        Me.panSearchInput.Controls.Add(Me.optNear)
        Me.panSearchInput.Controls.Add(Me.cmdDoSearch)
        Me.panSearchInput.Controls.Add(Me.grpContext)
        Me.panSearchInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.panSearchInput.Location = New System.Drawing.Point(0, 0)
        Me.panSearchInput.Name = "panSearchInput"
        Me.panSearchInput.Size = New System.Drawing.Size(1074, 112)
        Me.panSearchInput.TabIndex = 3
        '
        'picGridHighlightColour
        '
        Me.picGridHighlightColour.BackColor = System.Drawing.Color.Red
        Me.picGridHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGridHighlightColour.Location = New System.Drawing.Point(824, 45)
        Me.picGridHighlightColour.Name = "picGridHighlightColour"
        Me.picGridHighlightColour.Size = New System.Drawing.Size(20, 20)
        Me.picGridHighlightColour.TabIndex = 64
        Me.picGridHighlightColour.TabStop = False
        '
        'lblHighlightToggle
        '
        Me.lblHighlightToggle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblHighlightToggle.Location = New System.Drawing.Point(698, 66)
        Me.lblHighlightToggle.Name = "lblHighlightToggle"
        Me.lblHighlightToggle.Size = New System.Drawing.Size(144, 32)
        Me.lblHighlightToggle.TabIndex = 63
        Me.lblHighlightToggle.Text = "Toggle Highlighting On/Off with the lightbulb icon"
        '
        'cmdHighlightColour
        '
        Me.cmdHighlightColour.Location = New System.Drawing.Point(668, 45)
        Me.cmdHighlightColour.Name = "cmdHighlightColour"
        Me.cmdHighlightColour.Size = New System.Drawing.Size(136, 20)
        Me.cmdHighlightColour.TabIndex = 61
        Me.cmdHighlightColour.Text = "Change Highlight Colours"
        '
        'picPDFHighlightColour
        '
        Me.picPDFHighlightColour.BackColor = System.Drawing.Color.Red
        Me.picPDFHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPDFHighlightColour.Location = New System.Drawing.Point(804, 45)
        Me.picPDFHighlightColour.Name = "picPDFHighlightColour"
        Me.picPDFHighlightColour.Size = New System.Drawing.Size(20, 20)
        Me.picPDFHighlightColour.TabIndex = 62
        Me.picPDFHighlightColour.TabStop = False
        '
        'picHighlightOnMini
        '
        Me.picHighlightOnMini.Image = CType(resources.GetObject("picHighlightOnMini.Image"), System.Drawing.Image)
        Me.picHighlightOnMini.Location = New System.Drawing.Point(668, 65)
        Me.picHighlightOnMini.Name = "picHighlightOnMini"
        Me.picHighlightOnMini.Size = New System.Drawing.Size(30, 30)
        Me.picHighlightOnMini.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHighlightOnMini.TabIndex = 60
        Me.picHighlightOnMini.TabStop = False
        '
        'picHighlightOff
        '
        Me.picHighlightOff.Image = CType(resources.GetObject("picHighlightOff.Image"), System.Drawing.Image)
        Me.picHighlightOff.Location = New System.Drawing.Point(840, 8)
        Me.picHighlightOff.Name = "picHighlightOff"
        Me.picHighlightOff.Size = New System.Drawing.Size(40, 40)
        Me.picHighlightOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHighlightOff.TabIndex = 58
        Me.picHighlightOff.TabStop = False
        Me.picHighlightOff.Visible = False
        '
        'picHighlightOn
        '
        Me.picHighlightOn.Image = CType(resources.GetObject("picHighlightOn.Image"), System.Drawing.Image)
        Me.picHighlightOn.Location = New System.Drawing.Point(840, 16)
        Me.picHighlightOn.Name = "picHighlightOn"
        Me.picHighlightOn.Size = New System.Drawing.Size(40, 40)
        Me.picHighlightOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picHighlightOn.TabIndex = 57
        Me.picHighlightOn.TabStop = False
        Me.picHighlightOn.Visible = False
        '
        'lblWords
        '
        Me.lblWords.Location = New System.Drawing.Point(467, 13)
        Me.lblWords.Name = "lblWords"
        Me.lblWords.Size = New System.Drawing.Size(40, 16)
        Me.lblWords.TabIndex = 53
        Me.lblWords.Text = "Words"
        Me.lblWords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboProximity
        '
        Me.cboProximity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProximity.ItemHeight = 13
        Me.cboProximity.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20", "25"})
        Me.cboProximity.Location = New System.Drawing.Point(427, 11)
        Me.cboProximity.Name = "cboProximity"
        Me.cboProximity.Size = New System.Drawing.Size(40, 21)
        Me.cboProximity.TabIndex = 52
        '
        'txtSearchTerm
        '
        Me.txtSearchTerm.Location = New System.Drawing.Point(16, 11)
        Me.txtSearchTerm.Name = "txtSearchTerm"
        Me.txtSearchTerm.Size = New System.Drawing.Size(184, 20)
        Me.txtSearchTerm.TabIndex = 41
        Me.txtSearchTerm.Text = ""
        '
        'grpAdvancedOptions
        '
        Me.grpAdvancedOptions.Controls.Add(Me.cboFuzziness)
        Me.grpAdvancedOptions.Controls.Add(Me.chkPhonic)
        Me.grpAdvancedOptions.Controls.Add(Me.chkSynonym)
        Me.grpAdvancedOptions.Controls.Add(Me.chkStemming)
        Me.grpAdvancedOptions.Controls.Add(Me.chkFuzzy)
        Me.grpAdvancedOptions.Location = New System.Drawing.Point(16, 40)
        Me.grpAdvancedOptions.Name = "grpAdvancedOptions"
        Me.grpAdvancedOptions.Size = New System.Drawing.Size(480, 56)
        Me.grpAdvancedOptions.TabIndex = 51
        Me.grpAdvancedOptions.TabStop = False
        Me.grpAdvancedOptions.Text = "Advanced Options"
        '
        'cboFuzziness
        '
        Me.cboFuzziness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFuzziness.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cboFuzziness.Location = New System.Drawing.Point(416, 22)
        Me.cboFuzziness.Name = "cboFuzziness"
        Me.cboFuzziness.Size = New System.Drawing.Size(40, 21)
        Me.cboFuzziness.TabIndex = 6
        '
        'chkPhonic
        '
        Me.chkPhonic.Location = New System.Drawing.Point(240, 24)
        Me.chkPhonic.Name = "chkPhonic"
        Me.chkPhonic.Size = New System.Drawing.Size(64, 16)
        Me.chkPhonic.TabIndex = 4
        Me.chkPhonic.Text = "Phonic"
        '
        'chkSynonym
        '
        Me.chkSynonym.Location = New System.Drawing.Point(128, 24)
        Me.chkSynonym.Name = "chkSynonym"
        Me.chkSynonym.Size = New System.Drawing.Size(80, 16)
        Me.chkSynonym.TabIndex = 3
        Me.chkSynonym.Text = "Synonyms"
        '
        'chkStemming
        '
        Me.chkStemming.Checked = True
        Me.chkStemming.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStemming.Location = New System.Drawing.Point(24, 24)
        Me.chkStemming.Name = "chkStemming"
        Me.chkStemming.Size = New System.Drawing.Size(80, 16)
        Me.chkStemming.TabIndex = 2
        Me.chkStemming.Text = "Stemming"
        '
        'chkFuzzy
        '
        Me.chkFuzzy.Location = New System.Drawing.Point(344, 24)
        Me.chkFuzzy.Name = "chkFuzzy"
        Me.chkFuzzy.Size = New System.Drawing.Size(80, 16)
        Me.chkFuzzy.TabIndex = 5
        Me.chkFuzzy.Text = "Fuzziness"
        '
        'cmdHowToSearch
        '
        Me.cmdHowToSearch.Location = New System.Drawing.Point(692, 13)
        Me.cmdHowToSearch.Name = "cmdHowToSearch"
        Me.cmdHowToSearch.Size = New System.Drawing.Size(112, 20)
        Me.cmdHowToSearch.TabIndex = 47
        Me.cmdHowToSearch.Text = "How To Search"
        '
        'optExpert
        '
        Me.optExpert.Location = New System.Drawing.Point(620, 13)
        Me.optExpert.Name = "optExpert"
        Me.optExpert.Size = New System.Drawing.Size(57, 16)
        Me.optExpert.TabIndex = 46
        Me.optExpert.Text = "Expert"
        '
        'optExactPhrase
        '
        Me.optExactPhrase.Location = New System.Drawing.Point(518, 13)
        Me.optExactPhrase.Name = "optExactPhrase"
        Me.optExactPhrase.Size = New System.Drawing.Size(94, 16)
        Me.optExactPhrase.TabIndex = 45
        Me.optExactPhrase.Text = "Exact Phrase"
        '
        'optAnyWords
        '
        Me.optAnyWords.Location = New System.Drawing.Point(288, 13)
        Me.optAnyWords.Name = "optAnyWords"
        Me.optAnyWords.Size = New System.Drawing.Size(72, 16)
        Me.optAnyWords.TabIndex = 43
        Me.optAnyWords.Text = "Any Word"
        '
        'optNear
        '
        Me.optNear.Checked = True
        Me.optNear.Location = New System.Drawing.Point(371, 13)
        Me.optNear.Name = "optNear"
        Me.optNear.Size = New System.Drawing.Size(56, 16)
        Me.optNear.TabIndex = 44
        Me.optNear.TabStop = True
        Me.optNear.Text = "Within"
        '
        'cmdDoSearch
        '
        Me.cmdDoSearch.Location = New System.Drawing.Point(208, 11)
        Me.cmdDoSearch.Name = "cmdDoSearch"
        Me.cmdDoSearch.Size = New System.Drawing.Size(48, 20)
        Me.cmdDoSearch.TabIndex = 42
        Me.cmdDoSearch.Text = "Search"
        '
        'grpContext
        '
        Me.grpContext.Controls.Add(Me.lblWordsOfContext)
        Me.grpContext.Controls.Add(Me.cboWordsOfContext)
        Me.grpContext.Location = New System.Drawing.Point(504, 40)
        Me.grpContext.Name = "grpContext"
        Me.grpContext.Size = New System.Drawing.Size(152, 56)
        Me.grpContext.TabIndex = 56
        Me.grpContext.TabStop = False
        '
        'lblWordsOfContext
        '
        Me.lblWordsOfContext.Location = New System.Drawing.Point(24, 24)
        Me.lblWordsOfContext.Name = "lblWordsOfContext"
        Me.lblWordsOfContext.Size = New System.Drawing.Size(48, 16)
        Me.lblWordsOfContext.TabIndex = 56
        Me.lblWordsOfContext.Text = "Context"
        Me.lblWordsOfContext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWordsOfContext
        '
        Me.cboWordsOfContext.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWordsOfContext.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "75", "100", "150", "200"})
        Me.cboWordsOfContext.Location = New System.Drawing.Point(72, 22)
        Me.cboWordsOfContext.Name = "cboWordsOfContext"
        Me.cboWordsOfContext.Size = New System.Drawing.Size(48, 21)
        Me.cboWordsOfContext.TabIndex = 57
        '
        'tabPgeChecklist1
        '
        Me.tabPgeChecklist1.Controls.Add(Me.AxXpdfViewerAnnexA)
        Me.tabPgeChecklist1.Controls.Add(Me.splAnnexA)
        Me.tabPgeChecklist1.Controls.Add(Me.ugrpAnnexAGrid)
        Me.tabPgeChecklist1.ImageIndex = 2
        Me.tabPgeChecklist1.Location = New System.Drawing.Point(122, 4)
        Me.tabPgeChecklist1.Name = "tabPgeChecklist1"
        Me.tabPgeChecklist1.Size = New System.Drawing.Size(1074, 646)
        Me.tabPgeChecklist1.TabIndex = 1
        Me.tabPgeChecklist1.Tag = "CHECK1"
        '
        'AxXpdfViewerAnnexA
        '
        Me.AxXpdfViewerAnnexA.ContainingControl = Me
        Me.AxXpdfViewerAnnexA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXpdfViewerAnnexA.Enabled = True
        Me.AxXpdfViewerAnnexA.Location = New System.Drawing.Point(0, 259)
        Me.AxXpdfViewerAnnexA.Name = "AxXpdfViewerAnnexA"
        Me.AxXpdfViewerAnnexA.OcxState = CType(resources.GetObject("AxXpdfViewerAnnexA.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXpdfViewerAnnexA.Size = New System.Drawing.Size(1074, 387)
        Me.AxXpdfViewerAnnexA.TabIndex = 5
        '
        'splAnnexA
        '
        Me.splAnnexA.Dock = System.Windows.Forms.DockStyle.Top
        Me.splAnnexA.Location = New System.Drawing.Point(0, 256)
        Me.splAnnexA.Name = "splAnnexA"
        Me.splAnnexA.Size = New System.Drawing.Size(1074, 3)
        Me.splAnnexA.TabIndex = 4
        Me.splAnnexA.TabStop = False
        '
        'ugrpAnnexAGrid
        '
        Me.ugrpAnnexAGrid.Controls.Add(Me.ugrpPanelAnnexAGrid)
        Me.ugrpAnnexAGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ugrpAnnexAGrid.ExpandedSize = New System.Drawing.Size(1074, 256)
        Me.ugrpAnnexAGrid.Location = New System.Drawing.Point(0, 0)
        Me.ugrpAnnexAGrid.Name = "ugrpAnnexAGrid"
        Me.ugrpAnnexAGrid.Size = New System.Drawing.Size(1074, 256)
        Me.ugrpAnnexAGrid.TabIndex = 3
        Me.ugrpAnnexAGrid.Text = "Annex - Part A: Communications (printable)"
        Me.ugrpAnnexAGrid.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ugrpPanelAnnexAGrid
        '
        Me.ugrpPanelAnnexAGrid.Controls.Add(Me.ugrdAnnexA)
        Me.ugrpPanelAnnexAGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpPanelAnnexAGrid.Location = New System.Drawing.Point(2, 22)
        Me.ugrpPanelAnnexAGrid.Name = "ugrpPanelAnnexAGrid"
        Me.ugrpPanelAnnexAGrid.Size = New System.Drawing.Size(1070, 232)
        Me.ugrpPanelAnnexAGrid.TabIndex = 0
        '
        'ugrdAnnexA
        '
        Me.ugrdAnnexA.DisplayLayout.GroupByBox.Hidden = True
        Me.ugrdAnnexA.DisplayLayout.InterBandSpacing = 10
        Me.ugrdAnnexA.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdAnnexA.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdAnnexA.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.ugrdAnnexA.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdAnnexA.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdAnnexA.DisplayLayout.Override.CellPadding = 0
        Me.ugrdAnnexA.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.ugrdAnnexA.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.ExternalSortSingle
        Me.ugrdAnnexA.DisplayLayout.Override.RowSelectorWidth = 20
        Me.ugrdAnnexA.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.ugrdAnnexA.DisplayLayout.Override.RowSpacingAfter = 1
        Me.ugrdAnnexA.DisplayLayout.Override.RowSpacingBefore = 3
        Me.ugrdAnnexA.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexA.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugrdAnnexA.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexA.DisplayLayout.RowConnectorColor = System.Drawing.Color.Gray
        Me.ugrdAnnexA.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.ugrdAnnexA.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdAnnexA.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdAnnexA.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.ugrdAnnexA.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugrdAnnexA.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrdAnnexA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdAnnexA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugrdAnnexA.Location = New System.Drawing.Point(0, 0)
        Me.ugrdAnnexA.Name = "ugrdAnnexA"
        Me.ugrdAnnexA.Size = New System.Drawing.Size(1070, 232)
        Me.ugrdAnnexA.TabIndex = 13
        Me.ugrdAnnexA.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tabPgeChecklist2
        '
        Me.tabPgeChecklist2.Controls.Add(Me.AxXpdfViewerAnnexB)
        Me.tabPgeChecklist2.Controls.Add(Me.splAnnexB)
        Me.tabPgeChecklist2.Controls.Add(Me.ugrpAnnexBGrid)
        Me.tabPgeChecklist2.ImageIndex = 3
        Me.tabPgeChecklist2.Location = New System.Drawing.Point(122, 4)
        Me.tabPgeChecklist2.Name = "tabPgeChecklist2"
        Me.tabPgeChecklist2.Size = New System.Drawing.Size(1074, 646)
        Me.tabPgeChecklist2.TabIndex = 2
        Me.tabPgeChecklist2.Tag = "CHECK2"
        '
        'AxXpdfViewerAnnexB
        '
        Me.AxXpdfViewerAnnexB.ContainingControl = Me
        Me.AxXpdfViewerAnnexB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXpdfViewerAnnexB.Enabled = True
        Me.AxXpdfViewerAnnexB.Location = New System.Drawing.Point(0, 188)
        Me.AxXpdfViewerAnnexB.Name = "AxXpdfViewerAnnexB"
        Me.AxXpdfViewerAnnexB.OcxState = CType(resources.GetObject("AxXpdfViewerAnnexB.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXpdfViewerAnnexB.Size = New System.Drawing.Size(1074, 458)
        Me.AxXpdfViewerAnnexB.TabIndex = 8
        '
        'splAnnexB
        '
        Me.splAnnexB.Dock = System.Windows.Forms.DockStyle.Top
        Me.splAnnexB.Location = New System.Drawing.Point(0, 185)
        Me.splAnnexB.Name = "splAnnexB"
        Me.splAnnexB.Size = New System.Drawing.Size(1074, 3)
        Me.splAnnexB.TabIndex = 7
        Me.splAnnexB.TabStop = False
        '
        'ugrpAnnexBGrid
        '
        Me.ugrpAnnexBGrid.Controls.Add(Me.ugrpPanelAnnexBGrid)
        Me.ugrpAnnexBGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ugrpAnnexBGrid.ExpandedSize = New System.Drawing.Size(1074, 185)
        Me.ugrpAnnexBGrid.Location = New System.Drawing.Point(0, 0)
        Me.ugrpAnnexBGrid.Name = "ugrpAnnexBGrid"
        Me.ugrpAnnexBGrid.Size = New System.Drawing.Size(1074, 185)
        Me.ugrpAnnexBGrid.TabIndex = 6
        Me.ugrpAnnexBGrid.Text = "Annex - Part B: Bridge Checklists (printable)"
        Me.ugrpAnnexBGrid.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ugrpPanelAnnexBGrid
        '
        Me.ugrpPanelAnnexBGrid.Controls.Add(Me.ugrdAnnexB)
        Me.ugrpPanelAnnexBGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpPanelAnnexBGrid.Location = New System.Drawing.Point(2, 22)
        Me.ugrpPanelAnnexBGrid.Name = "ugrpPanelAnnexBGrid"
        Me.ugrpPanelAnnexBGrid.Size = New System.Drawing.Size(1070, 161)
        Me.ugrpPanelAnnexBGrid.TabIndex = 0
        '
        'ugrdAnnexB
        '
        Me.ugrdAnnexB.DisplayLayout.GroupByBox.Hidden = True
        Me.ugrdAnnexB.DisplayLayout.InterBandSpacing = 10
        Me.ugrdAnnexB.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdAnnexB.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdAnnexB.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.ugrdAnnexB.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdAnnexB.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdAnnexB.DisplayLayout.Override.CellPadding = 0
        Me.ugrdAnnexB.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.ugrdAnnexB.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.ExternalSortSingle
        Me.ugrdAnnexB.DisplayLayout.Override.RowSelectorWidth = 20
        Me.ugrdAnnexB.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.ugrdAnnexB.DisplayLayout.Override.RowSpacingAfter = 1
        Me.ugrdAnnexB.DisplayLayout.Override.RowSpacingBefore = 3
        Me.ugrdAnnexB.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexB.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugrdAnnexB.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexB.DisplayLayout.RowConnectorColor = System.Drawing.Color.Gray
        Me.ugrdAnnexB.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.ugrdAnnexB.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdAnnexB.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdAnnexB.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.ugrdAnnexB.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugrdAnnexB.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrdAnnexB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdAnnexB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugrdAnnexB.Location = New System.Drawing.Point(0, 0)
        Me.ugrdAnnexB.Name = "ugrdAnnexB"
        Me.ugrdAnnexB.Size = New System.Drawing.Size(1070, 161)
        Me.ugrdAnnexB.TabIndex = 13
        '
        'tabPgeChecklist3
        '
        Me.tabPgeChecklist3.Controls.Add(Me.AxXPDFViewerAnnexC)
        Me.tabPgeChecklist3.Controls.Add(Me.splAnnexC)
        Me.tabPgeChecklist3.Controls.Add(Me.ugrpAnnexCGrid)
        Me.tabPgeChecklist3.ImageIndex = 4
        Me.tabPgeChecklist3.Location = New System.Drawing.Point(122, 4)
        Me.tabPgeChecklist3.Name = "tabPgeChecklist3"
        Me.tabPgeChecklist3.Size = New System.Drawing.Size(1074, 646)
        Me.tabPgeChecklist3.TabIndex = 3
        Me.tabPgeChecklist3.Tag = "CHECK3"
        '
        'AxXPDFViewerAnnexC
        '
        Me.AxXPDFViewerAnnexC.ContainingControl = Me
        Me.AxXPDFViewerAnnexC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXPDFViewerAnnexC.Enabled = True
        Me.AxXPDFViewerAnnexC.Location = New System.Drawing.Point(0, 188)
        Me.AxXPDFViewerAnnexC.Name = "AxXPDFViewerAnnexC"
        Me.AxXPDFViewerAnnexC.OcxState = CType(resources.GetObject("AxXPDFViewerAnnexC.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXPDFViewerAnnexC.Size = New System.Drawing.Size(1074, 458)
        Me.AxXPDFViewerAnnexC.TabIndex = 2
        '
        'splAnnexC
        '
        Me.splAnnexC.Dock = System.Windows.Forms.DockStyle.Top
        Me.splAnnexC.Location = New System.Drawing.Point(0, 185)
        Me.splAnnexC.Name = "splAnnexC"
        Me.splAnnexC.Size = New System.Drawing.Size(1074, 3)
        Me.splAnnexC.TabIndex = 1
        Me.splAnnexC.TabStop = False
        '
        'ugrpAnnexCGrid
        '
        Me.ugrpAnnexCGrid.Controls.Add(Me.ugrpPanelAnnexCGrid)
        Me.ugrpAnnexCGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ugrpAnnexCGrid.ExpandedSize = New System.Drawing.Size(1074, 185)
        Me.ugrpAnnexCGrid.Location = New System.Drawing.Point(0, 0)
        Me.ugrpAnnexCGrid.Name = "ugrpAnnexCGrid"
        Me.ugrpAnnexCGrid.Size = New System.Drawing.Size(1074, 185)
        Me.ugrpAnnexCGrid.TabIndex = 0
        Me.ugrpAnnexCGrid.Text = "Annex - Part C: Emergency Checklists (printable)"
        Me.ugrpAnnexCGrid.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ugrpPanelAnnexCGrid
        '
        Me.ugrpPanelAnnexCGrid.Controls.Add(Me.ugrdAnnexC)
        Me.ugrpPanelAnnexCGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpPanelAnnexCGrid.Location = New System.Drawing.Point(2, 22)
        Me.ugrpPanelAnnexCGrid.Name = "ugrpPanelAnnexCGrid"
        Me.ugrpPanelAnnexCGrid.Size = New System.Drawing.Size(1070, 161)
        Me.ugrpPanelAnnexCGrid.TabIndex = 0
        '
        'ugrdAnnexC
        '
        Me.ugrdAnnexC.DisplayLayout.GroupByBox.Hidden = True
        Me.ugrdAnnexC.DisplayLayout.InterBandSpacing = 10
        Me.ugrdAnnexC.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdAnnexC.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdAnnexC.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.ugrdAnnexC.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdAnnexC.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdAnnexC.DisplayLayout.Override.CellPadding = 0
        Me.ugrdAnnexC.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.ugrdAnnexC.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.ExternalSortSingle
        Me.ugrdAnnexC.DisplayLayout.Override.RowSelectorWidth = 20
        Me.ugrdAnnexC.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.ugrdAnnexC.DisplayLayout.Override.RowSpacingAfter = 1
        Me.ugrdAnnexC.DisplayLayout.Override.RowSpacingBefore = 3
        Me.ugrdAnnexC.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexC.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugrdAnnexC.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdAnnexC.DisplayLayout.RowConnectorColor = System.Drawing.Color.Gray
        Me.ugrdAnnexC.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.ugrdAnnexC.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdAnnexC.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdAnnexC.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.ugrdAnnexC.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugrdAnnexC.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrdAnnexC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdAnnexC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ugrdAnnexC.Location = New System.Drawing.Point(0, 0)
        Me.ugrdAnnexC.Name = "ugrdAnnexC"
        Me.ugrdAnnexC.Size = New System.Drawing.Size(1070, 161)
        Me.ugrdAnnexC.TabIndex = 13
        Me.ugrdAnnexC.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(113, 75)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'c1TopToolbar
        '
        Me.c1TopToolbar.AutoSize = False
        Me.c1TopToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.c1TopToolbar.ButtonLookHorz = CType((C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image), C1.Win.C1Command.ButtonLookFlags)
        Me.c1TopToolbar.CommandHolder = Nothing
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkBookmarks)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkCollapseTOC)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkExpandTOC)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1CmdLinkSelectArea)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkSnapshot)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkCopyText)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkPrint)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkZoomOut)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkZoomFactor)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkZoomIn)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkZoomToRect)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1CmdLinkTogglePageMode)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkLabelFind)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkTextFind)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkFindPrev)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkFindNext)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkToggleHighlight)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkCopyToHD)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkHelp)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkAbout)
        Me.c1TopToolbar.CommandLinks.Add(Me.c1cmdLinkExit)
        Me.c1TopToolbar.Controls.Add(Me.txtFind)
        Me.c1TopToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.c1TopToolbar.Location = New System.Drawing.Point(0, 0)
        Me.c1TopToolbar.MinButtonSize = 40
        Me.c1TopToolbar.Name = "c1TopToolbar"
        Me.c1TopToolbar.Size = New System.Drawing.Size(1200, 40)
        '
        'c1cmdLinkBookmarks
        '
        Me.c1cmdLinkBookmarks.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkBookmarks.Command = Me.c1cmdBookmarks
        Me.c1cmdLinkBookmarks.Text = "Table of Contents"
        '
        'c1cmdBookmarks
        '
        Me.c1cmdBookmarks.Image = CType(resources.GetObject("c1cmdBookmarks.Image"), System.Drawing.Image)
        Me.c1cmdBookmarks.Name = "c1cmdBookmarks"
        Me.c1cmdBookmarks.Text = "Table of Contents"
        '
        'c1cmdLinkCollapseTOC
        '
        Me.c1cmdLinkCollapseTOC.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkCollapseTOC.Command = Me.c1cmdCollapseTOC
        '
        'c1cmdCollapseTOC
        '
        Me.c1cmdCollapseTOC.Image = CType(resources.GetObject("c1cmdCollapseTOC.Image"), System.Drawing.Image)
        Me.c1cmdCollapseTOC.Name = "c1cmdCollapseTOC"
        Me.c1cmdCollapseTOC.Text = "Collapse Table of Contents"
        '
        'c1cmdLinkExpandTOC
        '
        Me.c1cmdLinkExpandTOC.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkExpandTOC.Command = Me.c1cmdExpandTOC
        '
        'c1cmdExpandTOC
        '
        Me.c1cmdExpandTOC.Image = CType(resources.GetObject("c1cmdExpandTOC.Image"), System.Drawing.Image)
        Me.c1cmdExpandTOC.Name = "c1cmdExpandTOC"
        Me.c1cmdExpandTOC.Text = "Expand Table of Contents"
        '
        'c1CmdLinkSelectArea
        '
        Me.c1CmdLinkSelectArea.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1CmdLinkSelectArea.Command = Me.c1CmdSelectArea
        Me.c1CmdLinkSelectArea.Delimiter = True
        '
        'c1CmdSelectArea
        '
        Me.c1CmdSelectArea.CheckAutoToggle = True
        Me.c1CmdSelectArea.Image = CType(resources.GetObject("c1CmdSelectArea.Image"), System.Drawing.Image)
        Me.c1CmdSelectArea.Name = "c1CmdSelectArea"
        Me.c1CmdSelectArea.Text = "Select Area"
        '
        'c1cmdLinkSnapshot
        '
        Me.c1cmdLinkSnapshot.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkSnapshot.Command = Me.c1cmdSnapshot
        Me.c1cmdLinkSnapshot.Delimiter = True
        '
        'c1cmdSnapshot
        '
        Me.c1cmdSnapshot.Image = CType(resources.GetObject("c1cmdSnapshot.Image"), System.Drawing.Image)
        Me.c1cmdSnapshot.Name = "c1cmdSnapshot"
        Me.c1cmdSnapshot.Text = "Snapshot"
        '
        'c1cmdLinkCopyText
        '
        Me.c1cmdLinkCopyText.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkCopyText.Command = Me.c1cmdCopyText
        '
        'c1cmdCopyText
        '
        Me.c1cmdCopyText.Image = CType(resources.GetObject("c1cmdCopyText.Image"), System.Drawing.Image)
        Me.c1cmdCopyText.Name = "c1cmdCopyText"
        Me.c1cmdCopyText.Text = "Copy Text"
        '
        'c1cmdLinkPrint
        '
        Me.c1cmdLinkPrint.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkPrint.Command = Me.c1cmdPrint
        '
        'c1cmdPrint
        '
        Me.c1cmdPrint.Image = CType(resources.GetObject("c1cmdPrint.Image"), System.Drawing.Image)
        Me.c1cmdPrint.Name = "c1cmdPrint"
        Me.c1cmdPrint.Text = "Print This Document"
        '
        'c1cmdLinkZoomOut
        '
        Me.c1cmdLinkZoomOut.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkZoomOut.Command = Me.c1CmdZoomOut
        Me.c1cmdLinkZoomOut.Delimiter = True
        '
        'c1CmdZoomOut
        '
        Me.c1CmdZoomOut.Image = CType(resources.GetObject("c1CmdZoomOut.Image"), System.Drawing.Image)
        Me.c1CmdZoomOut.Name = "c1CmdZoomOut"
        Me.c1CmdZoomOut.Text = "Zoom Out"
        Me.c1CmdZoomOut.ToolTipText = "Zoom Out"
        '
        'c1cmdLinkZoomFactor
        '
        Me.c1cmdLinkZoomFactor.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.c1cmdLinkZoomFactor.Command = Me.c1cmdZoomFactor
        '
        'c1cmdZoomFactor
        '
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom25)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom50)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom100)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom150)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom200)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom400)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoom800)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoomFitWidth)
        Me.c1cmdZoomFactor.CommandLinks.Add(Me.c1cmdLinkZoomFitPage)
        Me.c1cmdZoomFactor.Name = "c1cmdZoomFactor"
        Me.c1cmdZoomFactor.Text = "Zoom"
        '
        'c1cmdLinkZoom25
        '
        Me.c1cmdLinkZoom25.Command = Me.c1cmdZoom25
        '
        'c1cmdZoom25
        '
        Me.c1cmdZoom25.Name = "c1cmdZoom25"
        Me.c1cmdZoom25.Text = "25%"
        Me.c1cmdZoom25.UserData = "25"
        '
        'c1cmdLinkZoom50
        '
        Me.c1cmdLinkZoom50.Command = Me.c1cmdZoom50
        '
        'c1cmdZoom50
        '
        Me.c1cmdZoom50.Name = "c1cmdZoom50"
        Me.c1cmdZoom50.Text = "50%"
        Me.c1cmdZoom50.UserData = "50"
        '
        'c1cmdLinkZoom100
        '
        Me.c1cmdLinkZoom100.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.c1cmdLinkZoom100.Command = Me.c1cmdZoom100
        Me.c1cmdLinkZoom100.Text = "100%"
        '
        'c1cmdZoom100
        '
        Me.c1cmdZoom100.Name = "c1cmdZoom100"
        Me.c1cmdZoom100.Text = "100%"
        Me.c1cmdZoom100.UserData = "100"
        '
        'c1cmdLinkZoom150
        '
        Me.c1cmdLinkZoom150.Command = Me.c1cmdZoom150
        '
        'c1cmdZoom150
        '
        Me.c1cmdZoom150.Name = "c1cmdZoom150"
        Me.c1cmdZoom150.Text = "150%"
        Me.c1cmdZoom150.UserData = "150"
        '
        'c1cmdLinkZoom200
        '
        Me.c1cmdLinkZoom200.Command = Me.c1cmdZoom200
        Me.c1cmdLinkZoom200.Text = "200%"
        '
        'c1cmdZoom200
        '
        Me.c1cmdZoom200.Name = "c1cmdZoom200"
        Me.c1cmdZoom200.Text = "200%"
        Me.c1cmdZoom200.UserData = "200"
        '
        'c1cmdLinkZoom400
        '
        Me.c1cmdLinkZoom400.Command = Me.c1cmdZoom400
        Me.c1cmdLinkZoom400.Text = "400%"
        '
        'c1cmdZoom400
        '
        Me.c1cmdZoom400.Name = "c1cmdZoom400"
        Me.c1cmdZoom400.Text = "400%"
        Me.c1cmdZoom400.UserData = "400"
        '
        'c1cmdLinkZoom800
        '
        Me.c1cmdLinkZoom800.Command = Me.c1cmdZoom800
        '
        'c1cmdZoom800
        '
        Me.c1cmdZoom800.Name = "c1cmdZoom800"
        Me.c1cmdZoom800.Text = "800%"
        Me.c1cmdZoom800.UserData = "800"
        '
        'c1cmdLinkZoomFitWidth
        '
        Me.c1cmdLinkZoomFitWidth.Command = Me.c1CmdZoomFitWidth
        Me.c1cmdLinkZoomFitWidth.Delimiter = True
        Me.c1cmdLinkZoomFitWidth.Text = "Fit Width"
        '
        'c1CmdZoomFitWidth
        '
        Me.c1CmdZoomFitWidth.Name = "c1CmdZoomFitWidth"
        Me.c1CmdZoomFitWidth.Text = "Fit Width"
        '
        'c1cmdLinkZoomFitPage
        '
        Me.c1cmdLinkZoomFitPage.Command = Me.c1cmdZoomFitPage
        Me.c1cmdLinkZoomFitPage.Text = "Fit Page"
        '
        'c1cmdZoomFitPage
        '
        Me.c1cmdZoomFitPage.Name = "c1cmdZoomFitPage"
        Me.c1cmdZoomFitPage.Text = "Fit Page"
        '
        'c1cmdLinkZoomIn
        '
        Me.c1cmdLinkZoomIn.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkZoomIn.Command = Me.c1cmdZoomIn
        Me.c1cmdLinkZoomIn.Text = "+"
        '
        'c1cmdZoomIn
        '
        Me.c1cmdZoomIn.Image = CType(resources.GetObject("c1cmdZoomIn.Image"), System.Drawing.Image)
        Me.c1cmdZoomIn.Name = "c1cmdZoomIn"
        Me.c1cmdZoomIn.Text = "+"
        Me.c1cmdZoomIn.ToolTipText = "Zoom In"
        '
        'c1cmdLinkZoomToRect
        '
        Me.c1cmdLinkZoomToRect.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkZoomToRect.Command = Me.c1cmdZoomToRect
        Me.c1cmdLinkZoomToRect.Text = "Zoom To Selection"
        '
        'c1cmdZoomToRect
        '
        Me.c1cmdZoomToRect.Image = CType(resources.GetObject("c1cmdZoomToRect.Image"), System.Drawing.Image)
        Me.c1cmdZoomToRect.Name = "c1cmdZoomToRect"
        Me.c1cmdZoomToRect.Text = "Zoom To Selection"
        '
        'c1CmdLinkTogglePageMode
        '
        Me.c1CmdLinkTogglePageMode.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1CmdLinkTogglePageMode.Command = Me.c1CmdTogglePageMode
        Me.c1CmdLinkTogglePageMode.Delimiter = True
        '
        'c1CmdTogglePageMode
        '
        Me.c1CmdTogglePageMode.Image = CType(resources.GetObject("c1CmdTogglePageMode.Image"), System.Drawing.Image)
        Me.c1CmdTogglePageMode.Name = "c1CmdTogglePageMode"
        Me.c1CmdTogglePageMode.Text = "Toggle Page Mode"
        '
        'c1cmdLinkLabelFind
        '
        Me.c1cmdLinkLabelFind.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.c1cmdLinkLabelFind.Command = Me.c1cmdFindInThisDocument
        Me.c1cmdLinkLabelFind.Delimiter = True
        Me.c1cmdLinkLabelFind.Text = "Find in this document"
        '
        'c1cmdFindInThisDocument
        '
        Me.c1cmdFindInThisDocument.Name = "c1cmdFindInThisDocument"
        Me.c1cmdFindInThisDocument.Text = "Find in this document"
        '
        'c1cmdLinkTextFind
        '
        Me.c1cmdLinkTextFind.Command = Me.c1cmdCtrlTextFind
        '
        'c1cmdCtrlTextFind
        '
        Me.c1cmdCtrlTextFind.Control = Me.txtFind
        Me.c1cmdCtrlTextFind.Name = "c1cmdCtrlTextFind"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(641, 10)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.TabIndex = 0
        Me.txtFind.TabStop = False
        Me.txtFind.Text = ""
        '
        'c1cmdLinkFindPrev
        '
        Me.c1cmdLinkFindPrev.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkFindPrev.Command = Me.c1cmdFindPrev
        Me.c1cmdLinkFindPrev.Text = "Prev"
        '
        'c1cmdFindPrev
        '
        Me.c1cmdFindPrev.Image = CType(resources.GetObject("c1cmdFindPrev.Image"), System.Drawing.Image)
        Me.c1cmdFindPrev.Name = "c1cmdFindPrev"
        Me.c1cmdFindPrev.Text = "Find Previous"
        '
        'c1cmdLinkFindNext
        '
        Me.c1cmdLinkFindNext.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkFindNext.Command = Me.c1cmdFindNext
        Me.c1cmdLinkFindNext.Text = "Next"
        '
        'c1cmdFindNext
        '
        Me.c1cmdFindNext.Image = CType(resources.GetObject("c1cmdFindNext.Image"), System.Drawing.Image)
        Me.c1cmdFindNext.Name = "c1cmdFindNext"
        Me.c1cmdFindNext.Text = "Find Next"
        '
        'c1cmdLinkToggleHighlight
        '
        Me.c1cmdLinkToggleHighlight.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkToggleHighlight.Command = Me.c1cmdToggleHighlight
        Me.c1cmdLinkToggleHighlight.Delimiter = True
        '
        'c1cmdToggleHighlight
        '
        Me.c1cmdToggleHighlight.Image = CType(resources.GetObject("c1cmdToggleHighlight.Image"), System.Drawing.Image)
        Me.c1cmdToggleHighlight.Name = "c1cmdToggleHighlight"
        Me.c1cmdToggleHighlight.Text = "Highlighting Off"
        '
        'c1cmdLinkCopyToHD
        '
        Me.c1cmdLinkCopyToHD.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkCopyToHD.Command = Me.c1cmdCopyToHD
        Me.c1cmdLinkCopyToHD.Delimiter = True
        '
        'c1cmdCopyToHD
        '
        Me.c1cmdCopyToHD.Image = CType(resources.GetObject("c1cmdCopyToHD.Image"), System.Drawing.Image)
        Me.c1cmdCopyToHD.Name = "c1cmdCopyToHD"
        Me.c1cmdCopyToHD.Text = "Copy to Hard Disk"
        '
        'c1cmdLinkHelp
        '
        Me.c1cmdLinkHelp.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkHelp.Command = Me.c1cmdHelp
        '
        'c1cmdHelp
        '
        Me.c1cmdHelp.Image = CType(resources.GetObject("c1cmdHelp.Image"), System.Drawing.Image)
        Me.c1cmdHelp.Name = "c1cmdHelp"
        Me.c1cmdHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.c1cmdHelp.Text = "Help"
        '
        'c1cmdLinkAbout
        '
        Me.c1cmdLinkAbout.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkAbout.Command = Me.c1cmdAbout
        '
        'c1cmdAbout
        '
        Me.c1cmdAbout.Image = CType(resources.GetObject("c1cmdAbout.Image"), System.Drawing.Image)
        Me.c1cmdAbout.Name = "c1cmdAbout"
        Me.c1cmdAbout.Text = "About"
        '
        'c1cmdLinkExit
        '
        Me.c1cmdLinkExit.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.c1cmdLinkExit.Command = Me.c1cmdExit
        '
        'c1cmdExit
        '
        Me.c1cmdExit.Image = CType(resources.GetObject("c1cmdExit.Image"), System.Drawing.Image)
        Me.c1cmdExit.Name = "c1cmdExit"
        Me.c1cmdExit.Text = "Exit"
        '
        'c1cmdPrintPage
        '
        Me.c1cmdPrintPage.Image = CType(resources.GetObject("c1cmdPrintPage.Image"), System.Drawing.Image)
        Me.c1cmdPrintPage.Name = "c1cmdPrintPage"
        Me.c1cmdPrintPage.Text = "Print This Page"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdExit)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdHelp)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdPrint)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdZoomOut)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoomIn)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoomFactor)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom100)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom200)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom50)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoomFitPage)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdZoomFitWidth)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom800)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom400)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdBookmarks)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdFindPrev)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdFindNext)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdSnapshot)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoomToRect)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdCopyText)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom25)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdZoom150)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdPrintPage)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdFindInThisDocument)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdCtrlTextFind)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdAbout)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdCopyToHD)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdCollapseTOC)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdExpandTOC)
        Me.C1CommandHolder1.Commands.Add(Me.c1cmdToggleHighlight)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdTogglePageMode)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdSelectArea)
        Me.C1CommandHolder1.ImageList = Me.ImageList1
        Me.C1CommandHolder1.Owner = Me
        '
        'imlPageViewMode
        '
        Me.imlPageViewMode.ImageSize = New System.Drawing.Size(40, 40)
        Me.imlPageViewMode.ImageStream = CType(resources.GetObject("imlPageViewMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlPageViewMode.TransparentColor = System.Drawing.Color.Transparent
        '
        'UltraGrid1
        '
        Me.UltraGrid1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UltraGrid1.DisplayLayout.GroupByBox.Hidden = True
        Me.UltraGrid1.DisplayLayout.InterBandSpacing = 10
        Me.UltraGrid1.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGrid1.DisplayLayout.MaxRowScrollRegions = 1
        Me.UltraGrid1.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.UltraGrid1.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.UltraGrid1.DisplayLayout.Override.CellDisplayStyle = Infragistics.Win.UltraWinGrid.CellDisplayStyle.PlainText
        Me.UltraGrid1.DisplayLayout.Override.CellMultiLine = Infragistics.Win.DefaultableBoolean.True
        Me.UltraGrid1.DisplayLayout.Override.CellPadding = 0
        Me.UltraGrid1.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.ExternalSortSingle
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorWidth = 20
        Me.UltraGrid1.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.UltraGrid1.DisplayLayout.Override.RowSpacingAfter = 1
        Me.UltraGrid1.DisplayLayout.Override.RowSpacingBefore = 3
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.UltraGrid1.DisplayLayout.RowConnectorColor = System.Drawing.Color.Gray
        Me.UltraGrid1.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.UltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid1.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.UltraGrid1.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.UltraGrid1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UltraGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGrid1.Location = New System.Drawing.Point(56, 799)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(990, 232)
        Me.UltraGrid1.TabIndex = 14
        Me.UltraGrid1.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 40)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 654)
        Me.Splitter1.TabIndex = 16
        Me.Splitter1.TabStop = False
        '
        'imlSelectMode
        '
        Me.imlSelectMode.ImageSize = New System.Drawing.Size(40, 40)
        Me.imlSelectMode.ImageStream = CType(resources.GetObject("imlSelectMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSelectMode.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1200, 718)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.UltraGrid1)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.panBottomStrip)
        Me.Controls.Add(Me.c1TopToolbar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Harbourline Bridge Procedure Guide 2007"
        Me.panBottomStrip.ResumeLayout(False)
        Me.panBottomStripControls.ResumeLayout(False)
        Me.panHistory.ResumeLayout(False)
        Me.panPDFControls.ResumeLayout(False)
        Me.panGoTo.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabPgeMain.ResumeLayout(False)
        Me.panMainDocument.ResumeLayout(False)
        CType(Me.AxXpdfViewerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTree.ResumeLayout(False)
        CType(Me.utvTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPgeSearch.ResumeLayout(False)
        Me.panSearchInstructions.ResumeLayout(False)
        CType(Me.ugrdHitDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSearchStatus.ResumeLayout(False)
        Me.panSearchInput.ResumeLayout(False)
        Me.grpAdvancedOptions.ResumeLayout(False)
        Me.grpContext.ResumeLayout(False)
        Me.tabPgeChecklist1.ResumeLayout(False)
        CType(Me.AxXpdfViewerAnnexA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugrpAnnexAGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpAnnexAGrid.ResumeLayout(False)
        Me.ugrpPanelAnnexAGrid.ResumeLayout(False)
        CType(Me.ugrdAnnexA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPgeChecklist2.ResumeLayout(False)
        CType(Me.AxXpdfViewerAnnexB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugrpAnnexBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpAnnexBGrid.ResumeLayout(False)
        Me.ugrpPanelAnnexBGrid.ResumeLayout(False)
        CType(Me.ugrdAnnexB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPgeChecklist3.ResumeLayout(False)
        CType(Me.AxXPDFViewerAnnexC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugrpAnnexCGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpAnnexCGrid.ResumeLayout(False)
        Me.ugrpPanelAnnexCGrid.ResumeLayout(False)
        CType(Me.ugrdAnnexC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c1TopToolbar.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
