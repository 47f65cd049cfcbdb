Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ugrdHitDetails As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents splVertSplitter As System.Windows.Forms.Splitter
    Friend WithEvents ugrpAnnexCGrid As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents ugrpPanelAnnexCGrid As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents splAnnexC As System.Windows.Forms.Splitter
    Friend WithEvents ugrdAnnexC As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents AxXPDFViewerAnnexC As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents AxXpdfViewerAnnexA As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents splAnnexA As System.Windows.Forms.Splitter
    Friend WithEvents ugrpAnnexAGrid As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents ugrpPanelAnnexAGrid As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents ugrdAnnexA As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grpContext As System.Windows.Forms.GroupBox
    Friend WithEvents AxXpdfViewerAnnexB As AxXpdfViewer.AxXpdfViewer
    Friend WithEvents splAnnexB As System.Windows.Forms.Splitter
    Friend WithEvents ugrpAnnexBGrid As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents ugrpPanelAnnexBGrid As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents ugrdAnnexB As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents utvTree As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents c1CmdLinkTogglePageMode As C1.Win.C1Command.C1CommandLink
    Friend WithEvents c1CmdTogglePageMode As C1.Win.C1Command.C1Command
    Friend WithEvents imlPageViewMode As System.Windows.Forms.ImageList
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents c1CmdSelectArea As C1.Win.C1Command.C1Command
    Friend WithEvents c1CmdLinkSelectArea As C1.Win.C1Command.C1CommandLink
    Friend WithEvents imlSelectMode As System.Windows.Forms.ImageList
    Friend WithEvents picPDFHighlightColour As System.Windows.Forms.PictureBox
    Friend WithEvents picGridHighlightColour As System.Windows.Forms.PictureBox
    Friend WithEvents picICSLogo As System.Windows.Forms.PictureBox
End Class
