' Infragistics.Win.Misc stand-in: a small stand-in for the Infragistics grid/tree/group-box controls,
' written for this project on Windows Forms, not the vendor's code.
' This file: UltraExpandableGroupBox, a box with a clickable header that folds its content away.

Imports System.ComponentModel

Namespace Infragistics.Win.Misc

    Public Enum GroupBoxViewStyle
        [Default] = 0
        Office2003 = 1
    End Enum

    ''' <summary>The content of an UltraExpandableGroupBox (docked to fill the area under the header).</summary>
    Public Class UltraExpandableGroupBoxPanel
        Inherits Panel
    End Class

    ''' <summary>
    ''' A box whose header line shows Text and a +/- sign; a click on the header expands or
    ''' collapses it. Collapsed, it is only as high as its header and its content is hidden;
    ''' expanded, it takes ExpandedSize's height (the last height it was given).
    ''' </summary>
    Public Class UltraExpandableGroupBox
        Inherits Control
        Implements ISupportInitialize

        Private m_Expanded As Boolean = True
        Private m_ExpandedSize As Size
        Private m_SettingHeight As Boolean

        Public Property ViewStyle() As GroupBoxViewStyle ' stored only

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Private ReadOnly Property HeaderHeight() As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private ReadOnly Property CollapsedHeight() As Integer
            Get
                Return HeaderHeight + 2
            End Get
        End Property

        ''' <summary>The content area: under the header, inside a 2-pixel border.</summary>
        Public Overrides ReadOnly Property DisplayRectangle() As Rectangle
            Get
                Return New Rectangle(2, HeaderHeight, Math.Max(0, Width - 4), Math.Max(0, Height - HeaderHeight - 2))
            End Get
        End Property

        Public Property ExpandedSize() As Size
            Get
                Return m_ExpandedSize
            End Get
            Set(ByVal value As Size)
                m_ExpandedSize = value
                If m_Expanded Then SetHeight(value.Height)
            End Set
        End Property

        Public Property Expanded() As Boolean
            Get
                Return m_Expanded
            End Get
            Set(ByVal value As Boolean)
                If value = m_Expanded Then Exit Property
                m_Expanded = value
                For Each objChild As Control In Controls
                    objChild.Visible = value
                Next
                SetHeight(If(value, m_ExpandedSize.Height, CollapsedHeight))
                Invalidate()
            End Set
        End Property

        Private Sub SetHeight(ByVal iHeight As Integer)
            m_SettingHeight = True
            Try
                Height = iHeight
            Finally
                m_SettingHeight = False
            End Try
        End Sub

        ''' <summary>
        ''' A height given from outside is the expanded height; while collapsed it is kept for
        ''' later and the box stays at its header height.
        ''' </summary>
        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            If Not m_SettingHeight Then
                m_ExpandedSize.Width = width
                If m_Expanded Then
                    m_ExpandedSize.Height = height
                Else
                    If height <> CollapsedHeight Then m_ExpandedSize.Height = height
                    height = CollapsedHeight
                End If
            End If
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            e.Control.Visible = m_Expanded
            MyBase.OnControlAdded(e)
        End Sub

        ' on the press, so that each of two quick clicks toggles the box
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso e.Y < HeaderHeight Then Expanded = Not m_Expanded
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim rHeader As New Rectangle(0, 0, Width - 1, HeaderHeight - 1)
            Dim rGlyph As New Rectangle(6, (HeaderHeight - 9) \ 2, 8, 8)

            e.Graphics.Clear(BackColor)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, rHeader)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, Width - 1, HeaderHeight - 1)

            ' the sign shows what a click does: "-" folds the box, "+" opens it
            e.Graphics.FillRectangle(SystemBrushes.Window, rGlyph)
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, rGlyph)
            e.Graphics.DrawLine(SystemPens.ControlText, rGlyph.Left + 2, rGlyph.Top + 4, rGlyph.Right - 2, rGlyph.Top + 4)
            If Not m_Expanded Then e.Graphics.DrawLine(SystemPens.ControlText, rGlyph.Left + 4, rGlyph.Top + 2, rGlyph.Left + 4, rGlyph.Bottom - 2)

            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(rGlyph.Right + 6, 0, Math.Max(0, Width - rGlyph.Right - 8), HeaderHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            MyBase.OnPaint(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout()
        End Sub
    End Class

End Namespace
