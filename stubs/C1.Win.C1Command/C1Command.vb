' C1Command.vb
' A small stand-in for the C1.Win.C1Command toolbar library, written for this project (the
' CYSATEC e-book reader). It is not the vendor's code: it offers only the few members the
' program uses, built on plain Windows Forms so that it builds and runs under Mono.

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Command

    ' How a link's button looks. Default means "as the toolbar's ButtonLookHorz says".
    <Flags()>
    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
    End Enum

    ' Passed with a command's Click: the link (toolbar button or menu item) that was clicked.
    Public Class ClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal link As C1CommandLink)
            CallerLink = link
        End Sub

        Public ReadOnly Property CallerLink As C1CommandLink
    End Class

    ' A list of links that tells its owner (toolbar or menu) when it changes.
    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)

        Friend Event Changed As EventHandler

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1CommandLink)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C1CommandLink)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ' An action, with what its buttons show (text, image) and its state (enabled, visible, checked).
    Public Class C1Command
        Inherits Component

        Private m_text As String = ""
        Private m_image As Image
        Private m_enabled As Boolean = True
        Private m_visible As Boolean = True
        Private m_checked As Boolean
        Private m_toolTipText As String = ""
        Friend m_links As New List(Of C1CommandLink)    ' links that show this command

        Public Event Click(ByVal sender As Object, ByVal e As ClickEventArgs)

        ' Raised when something its buttons show has changed.
        Friend Event Changed As EventHandler

        Public Property Name As String = ""

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                m_image = value
                OnChanged()
            End Set
        End Property

        Public Property UserData As Object

        Public Property Enabled() As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                OnChanged()
            End Set
        End Property

        Public Property Checked() As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                m_checked = value
                OnChanged()
            End Set
        End Property

        ' When True, each click flips Checked before Click is raised.
        Public Property CheckAutoToggle As Boolean

        Public Property ToolTipText() As String
            Get
                Return m_toolTipText
            End Get
            Set(ByVal value As String)
                m_toolTipText = If(value, "")
                OnChanged()
            End Set
        End Property

        ' The key that runs this command on the command holder's Owner form.
        Public Property Shortcut As Shortcut = Shortcut.None

        ' Runs the command as a click on the given link does (link may be Nothing).
        Friend Overridable Sub DoClick(ByVal link As C1CommandLink)
            If Not m_enabled Then Return
            If CheckAutoToggle Then Checked = Not m_checked
            RaiseEvent Click(Me, New ClickEventArgs(link))
        End Sub

        Protected Overridable Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ' A command whose click drops down a menu with one item per link in CommandLinks.
    Public Class C1CommandMenu
        Inherits C1Command

        Private m_dropDown As ContextMenuStrip

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        ' Raises Click, then shows the menu below the clicked link's button.
        Friend Overrides Sub DoClick(ByVal link As C1CommandLink)
            If Not Enabled Then Return
            MyBase.DoClick(link)
            If m_dropDown Is Nothing Then m_dropDown = New ContextMenuStrip
            m_dropDown.Items.Clear()
            For Each subLink As C1CommandLink In CommandLinks
                Dim cmd As C1Command = subLink.Command
                If cmd Is Nothing OrElse Not cmd.Visible Then Continue For
                If subLink.Delimiter AndAlso m_dropDown.Items.Count > 0 Then
                    m_dropDown.Items.Add(New ToolStripSeparator)
                End If
                Dim item As New ToolStripMenuItem(subLink.DisplayText, cmd.Image)
                item.Enabled = cmd.Enabled
                item.Checked = cmd.Checked
                item.Tag = subLink
                AddHandler item.Click, AddressOf MenuItem_Click
                m_dropDown.Items.Add(item)
            Next
            Dim button As Control = Nothing
            If link IsNot Nothing Then button = link.m_button
            If button IsNot Nothing AndAlso button.Visible Then
                m_dropDown.Show(button, New Point(0, button.Height))
            Else
                m_dropDown.Show(Cursor.Position)
            End If
        End Sub

        Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            CType(CType(sender, ToolStripItem).Tag, C1CommandLink).PerformClick()
        End Sub
    End Class

    ' A command whose place on the toolbar is taken by a control (e.g. a TextBox).
    ' The control follows the command's Enabled and Visible.
    Public Class C1CommandControl
        Inherits C1Command

        Private m_control As Control

        Public Property Control() As Control
            Get
                Return m_control
            End Get
            Set(ByVal value As Control)
                m_control = value
                OnChanged()
            End Set
        End Property

        Protected Overrides Sub OnChanged()
            If m_control IsNot Nothing Then
                m_control.Enabled = Enabled
                m_control.Visible = Visible
            End If
            MyBase.OnChanged()
        End Sub
    End Class

    ' Places a command on a toolbar (as a button) or in a menu (as an item).
    Public Class C1CommandLink
        Inherits Component

        Private m_command As C1Command
        Private m_text As String = ""
        Private m_buttonLook As ButtonLookFlags = ButtonLookFlags.Default
        Private m_delimiter As Boolean
        Friend m_button As Control      ' the toolbar button showing this link, if any

        ' Raised when the link or its command changed what the button shows.
        Friend Event Changed As EventHandler

        Public Property Command() As C1Command
            Get
                Return m_command
            End Get
            Set(ByVal value As C1Command)
                If m_command IsNot Nothing Then
                    RemoveHandler m_command.Changed, AddressOf Command_Changed
                    m_command.m_links.Remove(Me)
                End If
                m_command = value
                If m_command IsNot Nothing Then
                    AddHandler m_command.Changed, AddressOf Command_Changed
                    m_command.m_links.Add(Me)
                End If
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ' The link's own text; when empty the command's Text is shown.
        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ButtonLook() As ButtonLookFlags
            Get
                Return m_buttonLook
            End Get
            Set(ByVal value As ButtonLookFlags)
                m_buttonLook = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ' When True a separator is put before this link.
        Public Property Delimiter() As Boolean
            Get
                Return m_delimiter
            End Get
            Set(ByVal value As Boolean)
                m_delimiter = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Friend ReadOnly Property DisplayText() As String
            Get
                If m_text <> "" OrElse m_command Is Nothing Then Return m_text
                Return m_command.Text
            End Get
        End Property

        ' Clicks the link as the user does: runs its command with this link as CallerLink.
        Public Sub PerformClick()
            If m_command IsNot Nothing Then m_command.DoClick(Me)
        End Sub

        Private Sub Command_Changed(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ' A bar of buttons, one per link in CommandLinks, laid out left to right.
    Public Class C1ToolBar
        Inherits Control

        Private m_buttonLookHorz As ButtonLookFlags = ButtonLookFlags.Image
        Private m_minButtonSize As Integer = 22
        Private m_buttons As New List(Of Button)         ' in link order; Tag is the link
        Private m_delimiters As New List(Of Integer)     ' x of each separator line
        Private m_toolTip As New ToolTip

        Public Sub New()
            Dock = DockStyle.Top
            SetStyle(ControlStyles.ResizeRedraw, True)
            AddHandler CommandLinks.Changed, AddressOf CommandLinks_Changed
        End Sub

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        ' Look of links whose ButtonLook is Default.
        Public Property ButtonLookHorz() As ButtonLookFlags
            Get
                Return m_buttonLookHorz
            End Get
            Set(ByVal value As ButtonLookFlags)
                m_buttonLookHorz = value
                UpdateAll()
            End Set
        End Property

        Public Property CommandHolder As C1CommandHolder

        ' Smallest width and height of a button.
        Public Property MinButtonSize() As Integer
            Get
                Return m_minButtonSize
            End Get
            Set(ByVal value As Integer)
                m_minButtonSize = value
                UpdateAll()
            End Set
        End Property

        ' Makes the buttons anew, one per link.
        Private Sub CommandLinks_Changed(ByVal sender As Object, ByVal e As EventArgs)
            For Each btn As Button In m_buttons
                Dim link As C1CommandLink = CType(btn.Tag, C1CommandLink)
                RemoveHandler link.Changed, AddressOf Link_Changed
                If link.m_button Is btn Then link.m_button = Nothing
                Controls.Remove(btn)
                btn.Dispose()
            Next
            m_buttons.Clear()
            For Each link As C1CommandLink In CommandLinks
                Dim btn As New Button
                btn.FlatStyle = FlatStyle.Flat
                btn.FlatAppearance.BorderSize = 0
                btn.TabStop = False
                btn.TextImageRelation = TextImageRelation.ImageBeforeText
                btn.Tag = link
                link.m_button = btn
                AddHandler btn.Click, AddressOf Button_Click
                AddHandler link.Changed, AddressOf Link_Changed
                m_buttons.Add(btn)
                Controls.Add(btn)
                UpdateButton(btn)
            Next
            PerformLayout()
        End Sub

        Private Sub Link_Changed(ByVal sender As Object, ByVal e As EventArgs)
            For Each btn As Button In m_buttons
                If btn.Tag Is sender Then UpdateButton(btn)
            Next
            PerformLayout()
        End Sub

        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
            CType(CType(sender, Control).Tag, C1CommandLink).PerformClick()
        End Sub

        Private Sub UpdateAll()
            For Each btn As Button In m_buttons
                UpdateButton(btn)
            Next
            PerformLayout()
        End Sub

        ' The control that takes the link's place, when its command is a C1CommandControl.
        Private Shared Function HostedControl(ByVal link As C1CommandLink) As Control
            Dim cmdControl As C1CommandControl = TryCast(link.Command, C1CommandControl)
            If cmdControl Is Nothing Then Return Nothing
            Return cmdControl.Control
        End Function

        ' Shows the link's text and/or image as its look says, and the command's state and size.
        Private Sub UpdateButton(ByVal btn As Button)
            Dim link As C1CommandLink = CType(btn.Tag, C1CommandLink)
            Dim cmd As C1Command = link.Command
            Dim hosted As Control = HostedControl(link)
            If hosted IsNot Nothing AndAlso hosted.Parent IsNot Me Then Controls.Add(hosted)

            Dim look As ButtonLookFlags = link.ButtonLook
            If look = ButtonLookFlags.Default Then look = m_buttonLookHorz
            Dim img As Image = Nothing
            If cmd IsNot Nothing AndAlso (look And ButtonLookFlags.Image) <> 0 Then img = cmd.Image
            btn.Image = img
            ' With no image to show, the text is shown instead.
            If img Is Nothing OrElse (look And ButtonLookFlags.Text) <> 0 Then
                btn.Text = link.DisplayText
            Else
                btn.Text = ""
            End If
            btn.Enabled = cmd IsNot Nothing AndAlso cmd.Enabled
            If cmd IsNot Nothing AndAlso cmd.Checked Then
                btn.FlatAppearance.BorderSize = 1
                btn.BackColor = SystemColors.ControlLight
            Else
                btn.FlatAppearance.BorderSize = 0
                btn.ResetBackColor()
            End If

            Dim tip As String = ""
            If cmd IsNot Nothing Then tip = cmd.ToolTipText
            If tip = "" AndAlso btn.Text = "" Then tip = link.DisplayText
            m_toolTip.SetToolTip(btn, tip)

            Dim size As Size = Size.Empty
            If img IsNot Nothing Then size = img.Size
            If btn.Text <> "" Then
                Dim textSize As Size = TextRenderer.MeasureText(btn.Text, btn.Font)
                size = New Size(size.Width + textSize.Width + If(img Is Nothing, 0, 4), Math.Max(size.Height, textSize.Height))
            End If
            btn.Size = New Size(Math.Max(m_minButtonSize, size.Width + 8), Math.Max(m_minButtonSize, size.Height + 8))
        End Sub

        ' Places the visible buttons (or hosted controls) left to right, a gap before delimiters.
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            m_delimiters.Clear()
            Dim x As Integer = 2
            Dim maxHeight As Integer = 0
            For Each btn As Button In m_buttons
                Dim link As C1CommandLink = CType(btn.Tag, C1CommandLink)
                Dim item As Control = btn
                Dim hosted As Control = HostedControl(link)
                If hosted IsNot Nothing Then
                    btn.Visible = False
                    item = hosted
                End If
                If link.Command Is Nothing OrElse Not link.Command.Visible Then
                    item.Visible = False
                    Continue For
                End If
                If link.Delimiter AndAlso x > 2 Then
                    m_delimiters.Add(x + 2)
                    x += 6
                End If
                item.Visible = True
                item.Location = New Point(x, Math.Max(0, (Height - item.Height) \ 2))
                maxHeight = Math.Max(maxHeight, item.Height)
                x += item.Width + 1
            Next
            If AutoSize AndAlso maxHeight > 0 AndAlso Height <> maxHeight + 4 Then Height = maxHeight + 4
            Invalidate()
        End Sub

        ' A layout asked for while the form was still being built may not have run yet.
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each x As Integer In m_delimiters
                e.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 5)
                e.Graphics.DrawLine(SystemPens.ControlLightLight, x + 1, 4, x + 1, Height - 5)
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                For Each btn As Button In m_buttons
                    RemoveHandler CType(btn.Tag, C1CommandLink).Changed, AddressOf Link_Changed
                Next
                m_toolTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' Keeps the form's commands; a key press on the Owner form that matches a command's
    ' Shortcut runs that command.
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private m_owner As Form

        Public ReadOnly Property Commands As New Collection(Of C1Command)

        Public Property ImageList As ImageList

        Public Property Owner() As Form
            Get
                Return m_owner
            End Get
            Set(ByVal value As Form)
                If m_owner IsNot Nothing Then RemoveHandler m_owner.KeyDown, AddressOf Owner_KeyDown
                m_owner = value
                If m_owner IsNot Nothing Then
                    m_owner.KeyPreview = True
                    AddHandler m_owner.KeyDown, AddressOf Owner_KeyDown
                End If
            End Set
        End Property

        Private Sub Owner_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            For Each cmd As C1Command In Commands
                If cmd.Shortcut <> Shortcut.None AndAlso CType(cmd.Shortcut, Keys) = e.KeyData AndAlso cmd.Enabled Then
                    Dim link As C1CommandLink = Nothing
                    If cmd.m_links.Count > 0 Then link = cmd.m_links(0)
                    e.Handled = True
                    cmd.DoClick(link)
                    Return
                End If
            Next
        End Sub

        ' The designer brackets its settings with these; nothing here needs deferring.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Owner = Nothing
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
