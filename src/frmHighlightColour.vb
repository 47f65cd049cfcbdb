''' <summary>
''' Dialog for choosing two highlight colours by clicking swatches: PDF swatches copy their
''' BackColor into the PDF label's background, and grid swatches copy theirs into the grid label's
''' text colour. OK and Cancel set DialogResult and then close.
''' </summary>
Public Class frmHighlightColour
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub picBoxPDFColour_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles picBoxPDFColour1.Click, picBoxPDFColour2.Click, picBoxPDFColour3.Click, picBoxPDFColour4.Click, _
      picBoxPDFColour5.Click, picBoxPDFColour6.Click, picBoxPDFColour7.Click, picBoxPDFColour8.Click

        ' One handler serves all eight PDF swatches, and sender tells which one was clicked.
        Dim clickedPDFColour As PictureBox = CType(sender, PictureBox)
        Me.lblPDFHighlightColour.BackColor = clickedPDFColour.BackColor

    End Sub

    Private Sub picBoxGridColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles picBoxGridColour1.Click, picBoxGridColour2.Click, _
      picBoxGridColour7.Click, picBoxGridColour3.Click, picBoxGridColour8.Click, _
       picBoxGridColour6.Click, picBoxGridColour5.Click, picBoxGridColour4.Click

        Dim clickedDeepColour As PictureBox = CType(sender, PictureBox)
        ' The grid choice is kept in ForeColor, not BackColor as for the PDF label.
        Me.lblGridHighlightColour.ForeColor = clickedDeepColour.BackColor

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' DialogResult is set before Close so that ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

End Class
