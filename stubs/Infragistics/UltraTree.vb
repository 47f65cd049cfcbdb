' Infragistics.Win.UltraWinTree stand-in: a small stand-in for the Infragistics grid/tree/group-box
' controls, written for this project on Windows Forms, not the vendor's code.
' This file: UltraTree, a Control holding a docked TreeView, and its nodes.

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTree

    Public Class SelectEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewSelections() As ReadOnlyCollection(Of UltraTreeNode)
        Public Sub New(ByVal newSelections As IList(Of UltraTreeNode))
            Me.NewSelections = New ReadOnlyCollection(Of UltraTreeNode)(newSelections)
        End Sub
    End Class

    Public Class TreeScrollEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A tree node with a key; Nodes.Add(key, text) gives child nodes.</summary>
    Public Class UltraTreeNode
        Inherits TreeNode

        Public Sub New(ByVal key As String, ByVal text As String)
            MyBase.New(text)
            Name = key
        End Sub

        Public Shadows ReadOnly Property Nodes() As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes)
            End Get
        End Property
    End Class

    Public Class TreeNodesCollection
        Implements IEnumerable(Of UltraTreeNode)
        Private m_Nodes As TreeNodeCollection

        Friend Sub New(ByVal nodes As TreeNodeCollection)
            m_Nodes = nodes
        End Sub

        Public Function Add(ByVal key As String, ByVal text As String) As UltraTreeNode
            Dim objNode As New UltraTreeNode(key, text)
            m_Nodes.Add(objNode)
            Return objNode
        End Function

        Public Sub Clear()
            m_Nodes.Clear()
        End Sub

        Public Iterator Function GetEnumerator() As IEnumerator(Of UltraTreeNode) Implements IEnumerable(Of UltraTreeNode).GetEnumerator
            For Each objNode As TreeNode In m_Nodes
                Yield CType(objNode, UltraTreeNode)
            Next
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class UltraTreeOverride
        ' stored only: the TreeView draws one line per node at its own spacing
        Public Property MaxLabelWidth() As Integer
        Public Property NodeSpacingAfter() As Integer
        Public Property NodeSpacingBefore() As Integer
        Public Property Multiline() As DefaultableBoolean

        ''' <summary>FontData.Name and SizeInPoints set the tree's font.</summary>
        Public ReadOnly Property NodeAppearance() As New Appearance
    End Class

    ''' <summary>
    ''' The tree: user selection in the inner TreeView raises AfterSelect; scrolling raises Scroll.
    ''' </summary>
    Public Class UltraTree
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents m_Tree As New ScrollWatchingTreeView
        Private WithEvents m_FontData As FontData

        Public Event AfterSelect(ByVal sender As Object, ByVal e As SelectEventArgs)
        Public Event Scroll(ByVal sender As Object, ByVal e As TreeScrollEventArgs)

        Public Sub New()
            m_Tree.Dock = DockStyle.Fill
            m_Tree.HideSelection = False
            Controls.Add(m_Tree)
            m_FontData = Override.NodeAppearance.FontData
        End Sub

        Public ReadOnly Property Nodes() As TreeNodesCollection
            Get
                Return New TreeNodesCollection(m_Tree.Nodes)
            End Get
        End Property

        Public ReadOnly Property Override() As New UltraTreeOverride

        Public ReadOnly Property Indent() As Integer
            Get
                Return m_Tree.Indent
            End Get
        End Property

        Public Sub ExpandAll()
            m_Tree.ExpandAll()
        End Sub

        Public Sub CollapseAll()
            m_Tree.CollapseAll()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Tree.BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_Tree.EndUpdate()
        End Sub

        Private Sub m_FontData_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles m_FontData.Changed
            m_Tree.Font = m_FontData.ToFont(Me.Font)
        End Sub

        Private Sub m_Tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_Tree.AfterSelect
            Dim colSelected As New List(Of UltraTreeNode)
            ' Only the one node the inner TreeView has just selected is passed on, so
            ' NewSelections holds at most one node, and none when that node is a plain TreeNode,
            ' whereas Infragistics' UltraTree can report several nodes in a multiple selection.
            If TypeOf e.Node Is UltraTreeNode Then colSelected.Add(CType(e.Node, UltraTreeNode))
            RaiseEvent AfterSelect(Me, New SelectEventArgs(colSelected))
        End Sub

        Private Sub m_Tree_Scrolled(ByVal sender As Object, ByVal e As EventArgs) Handles m_Tree.Scrolled
            RaiseEvent Scroll(Me, New TreeScrollEventArgs)
        End Sub

        Private Sub m_Tree_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_Tree.Click
            OnClick(e)
        End Sub

        ''' <summary>
        ''' A TreeView that tells when its view moved: on a scroll-bar or wheel message, and when the
        ''' top node has changed by the time it repaints (Mono's TreeView scrolls with its own bars).
        ''' </summary>
        Private Class ScrollWatchingTreeView
            Inherits TreeView

            Private Const WM_PAINT As Integer = &HF
            Private Const WM_HSCROLL As Integer = &H114
            Private Const WM_VSCROLL As Integer = &H115
            Private Const WM_MOUSEWHEEL As Integer = &H20A
            Private m_LastTop As TreeNode

            Public Event Scrolled As EventHandler

            Protected Overrides Sub WndProc(ByRef m As Message)
                MyBase.WndProc(m)
                Select Case m.Msg
                    Case WM_HSCROLL
                        RaiseEvent Scrolled(Me, EventArgs.Empty)
                    Case WM_VSCROLL, WM_MOUSEWHEEL, WM_PAINT
                        Dim objTop As TreeNode = TopNode
                        If Not objTop Is m_LastTop Then
                            Dim blnFirst As Boolean = (m_LastTop Is Nothing)
                            m_LastTop = objTop
                            If Not blnFirst Then RaiseEvent Scrolled(Me, EventArgs.Empty)
                        End If
                End Select
            End Sub
        End Class
    End Class

End Namespace
