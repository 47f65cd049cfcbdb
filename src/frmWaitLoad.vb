''' <summary>
''' A plain "please wait" window shown while the program checks its password.
''' </summary>
Public Class frmWaitLoad
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblWait As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        Me.lblWait = New System.Windows.Forms.Label
        ' Docked to the top, the label spans the form's full width, so the centred text sits in
        ' the middle of the 480-pixel client area, in a 60-pixel band.
        Me.lblWait.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblWait.Height = 60
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWait.Text = "Loading the e-book, please wait..."
        Me.Controls.Add(Me.lblWait)
        Me.ClientSize = New System.Drawing.Size(480, 240)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        ' With no control box, the title bar shows no close, minimize or maximize buttons.
        Me.ControlBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bridge Procedures Guide 4th Ed"
    End Sub

End Class
