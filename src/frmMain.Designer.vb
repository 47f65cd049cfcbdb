Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '------------------------------------------------
    ' C1CommandLink Objects for ribbon
    '------------------------------------------------
    Friend WithEvents c1cmdLinkZoomIn As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkZoomToRect As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkLabelFind As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkFindPrev As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkFindNext As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkHelp As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkExit As C1.Win.C1Command.C1CommandLink
    '------------------------------------------------

    ' C1CommandHolder
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    ' C1Commands
    Friend WithEvents c1cmdExit As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdHelp As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdPrint As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdPrintPage As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdZoomIn As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdZoomFactor As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents c1cmdLinkZoom25 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom25 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoom50 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom50 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoom100 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkZoom150 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom150 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoom200 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom200 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoom400 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom400 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoom800 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoom800 As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdLinkZoomFitWidth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdLinkZoomFitPage As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1cmdZoomFitPage As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdBookmarks As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdFindPrev As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdFindNext As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdSnapshot As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdZoomToRect As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdCopyText As C1.Win.C1Command.C1Command
    Friend WithEvents c1cmdFindInThisDocument As C1.Win.C1Command.C1Command
    'Helper textbox on ribbon holding search text
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    ' This binds the textbox control (txtFind) into the ribbon
    Friend WithEvents c1cmdCtrlTextFind As C1.Win.C1Command.C1CommandControl
    'label for searching find
    Friend WithEvents c1cmdLinkTextFind As C1.Win.C1Command.C1CommandLink


    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabPgeMain As System.Windows.Forms.TabPage
    Friend WithEvents tabPgeSearch As System.Windows.Forms.TabPage
    Friend WithEvents tabPgeChecklist1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPgeChecklist2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPgeChecklist3 As System.Windows.Forms.TabPage
    Friend WithEvents panMainDocument As System.Windows.Forms.Panel
    Friend WithEvents AxXpdfViewerMain As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents panTree As System.Windows.Forms.Panel
    Friend WithEvents panSearchInput As System.Windows.Forms.Panel
    Friend WithEvents txtSearchTerm As System.Windows.Forms.TextBox
    Friend WithEvents grpAdvancedOptions As System.Windows.Forms.GroupBox
#End Region

End Class
