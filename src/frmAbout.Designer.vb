Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblISGOTT As System.Windows.Forms.Label
    Friend WithEvents lblCreated As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblPublished As System.Windows.Forms.Label
    Friend WithEvents picAbout As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblISGOTT = New System.Windows.Forms.Label
        Me.lblCreated = New System.Windows.Forms.Label
        Me.lblPublished = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.picAbout = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblISGOTT
        '
        Me.lblISGOTT.AutoSize = True
        Me.lblISGOTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblISGOTT.Location = New System.Drawing.Point(37, 24)
        Me.lblISGOTT.Name = "lblISGOTT"
        Me.lblISGOTT.Size = New System.Drawing.Size(439, 22)
        Me.lblISGOTT.TabIndex = 0
        Me.lblISGOTT.Text = "Bridge Procedures Guide 4th Edition (Electronic Version)"
        '
        'lblCreated
        '
        Me.lblCreated.AutoSize = True
        Me.lblCreated.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreated.Location = New System.Drawing.Point(219, 54)
        Me.lblCreated.Name = "lblCreated"
        Me.lblCreated.Size = New System.Drawing.Size(67, 18)
        Me.lblCreated.TabIndex = 1
        Me.lblCreated.Text = "June 2007"
        '
        'lblPublished
        '
        Me.lblPublished.AutoSize = True
        Me.lblPublished.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPublished.Location = New System.Drawing.Point(48, 152)
        Me.lblPublished.Name = "lblPublished"
        Me.lblPublished.Size = New System.Drawing.Size(208, 18)
        Me.lblPublished.TabIndex = 2
        Me.lblPublished.Text = "Published by Ralvatro Publications"
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(181, 85)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(312, 40)
        Me.lblCopyright.TabIndex = 3
        Me.lblCopyright.Text = "Copyright Notice"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(428, 185)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 32)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        '
        'picAbout
        '
        Me.picAbout.Image = CType(resources.GetObject("picAbout.Image"), System.Drawing.Image)
        Me.picAbout.Location = New System.Drawing.Point(45, 61)
        Me.picAbout.Name = "picAbout"
        Me.picAbout.Size = New System.Drawing.Size(113, 75)
        Me.picAbout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAbout.TabIndex = 6
        Me.picAbout.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(13, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Electronic version www.solvenorseamanship.com"
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 232)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picAbout)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblPublished)
        Me.Controls.Add(Me.lblCreated)
        Me.Controls.Add(Me.lblISGOTT)
        Me.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About This E-Book"
        Me.ResumeLayout(False)

    End Sub

End Class
