<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHighlightColour
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents picBoxPDFColour1 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPDFHighlightColour As System.Windows.Forms.Label
    Friend WithEvents lblGridHighlightColour As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents picBoxPDFColour7 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour6 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour5 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour2 As System.Windows.Forms.PictureBox
    Friend WithEvents grpGridHighlightColour As System.Windows.Forms.GroupBox
    Friend WithEvents picBoxGridColour7 As System.Windows.Forms.PictureBox
    Friend WithEvents grpPDFHighlightColour As System.Windows.Forms.GroupBox
    Friend WithEvents picBoxGridColour6 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour5 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour8 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour8 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour1 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour4 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour3 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxGridColour2 As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxPDFColour3 As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picBoxPDFColour1 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour4 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour3 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour2 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour5 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour6 = New System.Windows.Forms.PictureBox()
        Me.picBoxPDFColour7 = New System.Windows.Forms.PictureBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblGridHighlightColour = New System.Windows.Forms.Label()
        Me.lblPDFHighlightColour = New System.Windows.Forms.Label()
        Me.grpPDFHighlightColour = New System.Windows.Forms.GroupBox()
        Me.picBoxPDFColour8 = New System.Windows.Forms.PictureBox()
        Me.grpGridHighlightColour = New System.Windows.Forms.GroupBox()
        Me.picBoxGridColour8 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour7 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour6 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour5 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour2 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour3 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour4 = New System.Windows.Forms.PictureBox()
        Me.picBoxGridColour1 = New System.Windows.Forms.PictureBox()
        Me.grpPDFHighlightColour.SuspendLayout()
        Me.grpGridHighlightColour.SuspendLayout()
        Me.SuspendLayout()
        '
        'picBoxPDFColour1
        '
        Me.picBoxPDFColour1.BackColor = System.Drawing.Color.LightCoral
        Me.picBoxPDFColour1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour1.Location = New System.Drawing.Point(96, 40)
        Me.picBoxPDFColour1.Name = "picBoxPDFColour1"
        Me.picBoxPDFColour1.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour1.TabIndex = 0
        Me.picBoxPDFColour1.TabStop = False
        '
        'picBoxPDFColour4
        '
        Me.picBoxPDFColour4.BackColor = System.Drawing.Color.SpringGreen
        Me.picBoxPDFColour4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour4.Location = New System.Drawing.Point(48, 40)
        Me.picBoxPDFColour4.Name = "picBoxPDFColour4"
        Me.picBoxPDFColour4.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour4.TabIndex = 1
        Me.picBoxPDFColour4.TabStop = False
        '
        'picBoxPDFColour3
        '
        Me.picBoxPDFColour3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picBoxPDFColour3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour3.Location = New System.Drawing.Point(120, 40)
        Me.picBoxPDFColour3.Name = "picBoxPDFColour3"
        Me.picBoxPDFColour3.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour3.TabIndex = 2
        Me.picBoxPDFColour3.TabStop = False
        '
        'picBoxPDFColour2
        '
        Me.picBoxPDFColour2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picBoxPDFColour2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour2.Location = New System.Drawing.Point(192, 40)
        Me.picBoxPDFColour2.Name = "picBoxPDFColour2"
        Me.picBoxPDFColour2.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour2.TabIndex = 3
        Me.picBoxPDFColour2.TabStop = False
        '
        'picBoxPDFColour5
        '
        Me.picBoxPDFColour5.BackColor = System.Drawing.Color.Cyan
        Me.picBoxPDFColour5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour5.Location = New System.Drawing.Point(168, 40)
        Me.picBoxPDFColour5.Name = "picBoxPDFColour5"
        Me.picBoxPDFColour5.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour5.TabIndex = 4
        Me.picBoxPDFColour5.TabStop = False
        '
        'picBoxPDFColour6
        '
        Me.picBoxPDFColour6.BackColor = System.Drawing.Color.LightSkyBlue
        Me.picBoxPDFColour6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour6.Location = New System.Drawing.Point(72, 40)
        Me.picBoxPDFColour6.Name = "picBoxPDFColour6"
        Me.picBoxPDFColour6.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour6.TabIndex = 5
        Me.picBoxPDFColour6.TabStop = False
        '
        'picBoxPDFColour7
        '
        Me.picBoxPDFColour7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picBoxPDFColour7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour7.Location = New System.Drawing.Point(144, 40)
        Me.picBoxPDFColour7.Name = "picBoxPDFColour7"
        Me.picBoxPDFColour7.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour7.TabIndex = 6
        Me.picBoxPDFColour7.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(128, 314)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(48, 24)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(192, 314)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(48, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        '
        'lblGridHighlightColour
        '
        Me.lblGridHighlightColour.BackColor = System.Drawing.Color.White
        Me.lblGridHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGridHighlightColour.Location = New System.Drawing.Point(24, 72)
        Me.lblGridHighlightColour.Name = "lblGridHighlightColour"
        Me.lblGridHighlightColour.Size = New System.Drawing.Size(184, 40)
        Me.lblGridHighlightColour.TabIndex = 10
        Me.lblGridHighlightColour.Text = "Grid Highlight Colour"
        Me.lblGridHighlightColour.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPDFHighlightColour
        '
        Me.lblPDFHighlightColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPDFHighlightColour.Location = New System.Drawing.Point(24, 72)
        Me.lblPDFHighlightColour.Name = "lblPDFHighlightColour"
        Me.lblPDFHighlightColour.Size = New System.Drawing.Size(184, 40)
        Me.lblPDFHighlightColour.TabIndex = 11
        Me.lblPDFHighlightColour.Text = "PDF Highlight Colour"
        Me.lblPDFHighlightColour.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpPDFHighlightColour
        '
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour8)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour7)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour6)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour5)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour2)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour3)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour4)
        Me.grpPDFHighlightColour.Controls.Add(Me.picBoxPDFColour1)
        Me.grpPDFHighlightColour.Controls.Add(Me.lblPDFHighlightColour)
        Me.grpPDFHighlightColour.Location = New System.Drawing.Point(8, 8)
        Me.grpPDFHighlightColour.Name = "grpPDFHighlightColour"
        Me.grpPDFHighlightColour.Size = New System.Drawing.Size(232, 144)
        Me.grpPDFHighlightColour.TabIndex = 12
        Me.grpPDFHighlightColour.TabStop = False
        Me.grpPDFHighlightColour.Text = "PDF Highlight Colour"
        '
        'picBoxPDFColour8
        '
        Me.picBoxPDFColour8.BackColor = System.Drawing.Color.Yellow
        Me.picBoxPDFColour8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxPDFColour8.Location = New System.Drawing.Point(24, 40)
        Me.picBoxPDFColour8.Name = "picBoxPDFColour8"
        Me.picBoxPDFColour8.Size = New System.Drawing.Size(16, 16)
        Me.picBoxPDFColour8.TabIndex = 12
        Me.picBoxPDFColour8.TabStop = False
        '
        'grpGridHighlightColour
        '
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour8)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour7)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour6)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour5)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour2)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour3)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour4)
        Me.grpGridHighlightColour.Controls.Add(Me.picBoxGridColour1)
        Me.grpGridHighlightColour.Controls.Add(Me.lblGridHighlightColour)
        Me.grpGridHighlightColour.Location = New System.Drawing.Point(8, 160)
        Me.grpGridHighlightColour.Name = "grpGridHighlightColour"
        Me.grpGridHighlightColour.Size = New System.Drawing.Size(232, 144)
        Me.grpGridHighlightColour.TabIndex = 13
        Me.grpGridHighlightColour.TabStop = False
        Me.grpGridHighlightColour.Text = "Grid Highlight Colour"
        '
        'picBoxGridColour8
        '
        Me.picBoxGridColour8.BackColor = System.Drawing.Color.Red
        Me.picBoxGridColour8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour8.Location = New System.Drawing.Point(24, 40)
        Me.picBoxGridColour8.Name = "picBoxGridColour8"
        Me.picBoxGridColour8.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour8.TabIndex = 11
        Me.picBoxGridColour8.TabStop = False
        '
        'picBoxGridColour7
        '
        Me.picBoxGridColour7.BackColor = System.Drawing.Color.Purple
        Me.picBoxGridColour7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour7.Location = New System.Drawing.Point(168, 40)
        Me.picBoxGridColour7.Name = "picBoxGridColour7"
        Me.picBoxGridColour7.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour7.TabIndex = 6
        Me.picBoxGridColour7.TabStop = False
        '
        'picBoxGridColour6
        '
        Me.picBoxGridColour6.BackColor = System.Drawing.Color.Blue
        Me.picBoxGridColour6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour6.Location = New System.Drawing.Point(72, 40)
        Me.picBoxGridColour6.Name = "picBoxGridColour6"
        Me.picBoxGridColour6.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour6.TabIndex = 5
        Me.picBoxGridColour6.TabStop = False
        '
        'picBoxGridColour5
        '
        Me.picBoxGridColour5.BackColor = System.Drawing.Color.Magenta
        Me.picBoxGridColour5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour5.Location = New System.Drawing.Point(96, 40)
        Me.picBoxGridColour5.Name = "picBoxGridColour5"
        Me.picBoxGridColour5.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour5.TabIndex = 4
        Me.picBoxGridColour5.TabStop = False
        '
        'picBoxGridColour2
        '
        Me.picBoxGridColour2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picBoxGridColour2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour2.Location = New System.Drawing.Point(192, 40)
        Me.picBoxGridColour2.Name = "picBoxGridColour2"
        Me.picBoxGridColour2.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour2.TabIndex = 3
        Me.picBoxGridColour2.TabStop = False
        '
        'picBoxGridColour3
        '
        Me.picBoxGridColour3.BackColor = System.Drawing.Color.Olive
        Me.picBoxGridColour3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour3.Location = New System.Drawing.Point(144, 40)
        Me.picBoxGridColour3.Name = "picBoxGridColour3"
        Me.picBoxGridColour3.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour3.TabIndex = 2
        Me.picBoxGridColour3.TabStop = False
        '
        'picBoxGridColour4
        '
        Me.picBoxGridColour4.BackColor = System.Drawing.Color.LimeGreen
        Me.picBoxGridColour4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour4.Location = New System.Drawing.Point(48, 40)
        Me.picBoxGridColour4.Name = "picBoxGridColour4"
        Me.picBoxGridColour4.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour4.TabIndex = 1
        Me.picBoxGridColour4.TabStop = False
        '
        'picBoxGridColour1
        '
        Me.picBoxGridColour1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picBoxGridColour1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBoxGridColour1.Location = New System.Drawing.Point(120, 40)
        Me.picBoxGridColour1.Name = "picBoxGridColour1"
        Me.picBoxGridColour1.Size = New System.Drawing.Size(16, 16)
        Me.picBoxGridColour1.TabIndex = 0
        Me.picBoxGridColour1.TabStop = False
        '
        'frmHighlightColour
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(250, 352)
        Me.Controls.Add(Me.grpGridHighlightColour)
        Me.Controls.Add(Me.grpPDFHighlightColour)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmHighlightColour"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Highlight Colour"
        Me.grpPDFHighlightColour.ResumeLayout(False)
        Me.grpGridHighlightColour.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
