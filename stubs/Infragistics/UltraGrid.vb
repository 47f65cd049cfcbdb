' Infragistics.Win.UltraWinGrid stand-in: a small stand-in for the Infragistics grid/tree/group-box
' controls, written for this project on Windows Forms, not the vendor's code.
' This file: UltraGrid, a Control holding a docked DataGridView, with its layout, rows and cells.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Infragistics.Win.EmbeddableEditors

Namespace Infragistics.Win.UltraWinGrid

#Region " enums "
    Public Enum AllowAddNew
        [Default]
        No
    End Enum
    Public Enum AllowGroupMoving
        [Default]
        NotAllowed
    End Enum
    Public Enum AllowGroupSwapping
        [Default]
        NotAllowed
    End Enum
    Public Enum ColumnAutoSizeMode
        [Default]
        AllRowsInBand
    End Enum
    Public Enum HeaderClickAction
        [Default]
        SortMulti
        ExternalSortSingle
    End Enum
    Public Enum RowSizing
        [Default]
        AutoFree
    End Enum
    Public Enum SelectType
        [Default]
        None
        [Single]
    End Enum
    Public Enum RowConnectorStyle
        [Default]
        Dashed
    End Enum
    Public Enum ScrollBounds
        ScrollToLastItem
        ScrollToFill
    End Enum
    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum
    Public Enum TabNavigation
        NextCell
        NextControl
    End Enum
    Public Enum ViewStyle
        MultiBand
        SingleBand
    End Enum
    Public Enum ViewStyleBand
        Vertical
        OutlookGroupBy
    End Enum
    Public Enum UpdateMode
        OnRowChangeOrLostFocus
        OnCellChangeOrLostFocus
    End Enum
    Public Enum AutoFitStyle
        None
        ExtendLastColumn
    End Enum
    Public Enum CellClickAction
        [Default]
        RowSelect
    End Enum
    Public Enum CellDisplayStyle
        [Default]
        PlainText
    End Enum
#End Region

#Region " event args "
    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout() As UltraGridLayout
        Public Sub New(ByVal layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row() As UltraGridRow
        Public Sub New(ByVal row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class DoubleClickCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Cell() As UltraGridCell
        Public Sub New(ByVal cell As UltraGridCell)
            Me.Cell = cell
        End Sub
    End Class
#End Region

#Region " layout objects "
    ''' <summary>Grid-wide (DisplayLayout.Override) or band (Bands(0).Override) settings.</summary>
    Public Class UltraGridOverride
        Friend Owner As UltraGrid
        Private m_CellMultiLine As DefaultableBoolean
        Private m_RowSizing As RowSizing
        Private m_CellClickAction As CellClickAction
        Private m_SelectTypeRow As SelectType
        Private m_SelectedRowAppearance As Appearance

        ' stored only: they style the real control
        Public Property ActiveRowAppearance() As Appearance
        Public Property AllowAddNew() As AllowAddNew
        Public Property AllowGroupMoving() As AllowGroupMoving
        Public Property AllowGroupSwapping() As AllowGroupSwapping
        Public Property CellPadding() As Integer
        Public Property ColumnAutoSizeMode() As ColumnAutoSizeMode
        Public Property RowSelectorWidth() As Integer
        Public Property RowSpacingAfter() As Integer
        Public Property RowSpacingBefore() As Integer
        Public Property SelectTypeCell() As SelectType
        Public Property SelectTypeCol() As SelectType
        Public Property CellDisplayStyle() As CellDisplayStyle
        ' read when the columns are made: SortMulti lets a header click sort the rows
        Public Property HeaderClickAction() As HeaderClickAction

        Public Property CellMultiLine() As DefaultableBoolean
            Get
                Return m_CellMultiLine
            End Get
            Set(ByVal value As DefaultableBoolean)
                m_CellMultiLine = value : Changed()
            End Set
        End Property

        Public Property RowSizing() As RowSizing
            Get
                Return m_RowSizing
            End Get
            Set(ByVal value As RowSizing)
                m_RowSizing = value : Changed()
            End Set
        End Property

        ''' <summary>RowSelect makes the grid read-only: a click only selects the row.</summary>
        Public Property CellClickAction() As CellClickAction
            Get
                Return m_CellClickAction
            End Get
            Set(ByVal value As CellClickAction)
                m_CellClickAction = value : Changed()
            End Set
        End Property

        Public Property SelectTypeRow() As SelectType
            Get
                Return m_SelectTypeRow
            End Get
            Set(ByVal value As SelectType)
                m_SelectTypeRow = value : Changed()
            End Set
        End Property

        ''' <summary>BackColor/ForeColor colour the selected row; BorderColor frames it.</summary>
        Public Property SelectedRowAppearance() As Appearance
            Get
                Return m_SelectedRowAppearance
            End Get
            Set(ByVal value As Appearance)
                m_SelectedRowAppearance = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Not Owner Is Nothing Then Owner.ApplyLayout()
        End Sub
    End Class

    Public Class GroupByBox
        Public Property Hidden() As Boolean ' stored only: the stand-in has no group-by box
    End Class

    Public Class UltraGridLayout
        Private m_Owner As UltraGrid
        Private m_Band As UltraGridBand
        Private m_AutoFitStyle As AutoFitStyle

        Public ReadOnly Property Override() As New UltraGridOverride
        Public ReadOnly Property GroupByBox() As New GroupByBox

        ' stored only: they style the real control
        Public Property InterBandSpacing() As Integer
        Public Property MaxColScrollRegions() As Integer
        Public Property MaxRowScrollRegions() As Integer
        Public Property RowConnectorColor() As Color
        Public Property RowConnectorStyle() As RowConnectorStyle
        Public Property ScrollBounds() As ScrollBounds
        Public Property ScrollStyle() As ScrollStyle
        Public Property TabNavigation() As TabNavigation
        Public Property ViewStyle() As ViewStyle
        Public Property ViewStyleBand() As ViewStyleBand

        Friend Sub New(ByVal owner As UltraGrid)
            m_Owner = owner
            Override.Owner = owner
            m_Band = New UltraGridBand(owner)
        End Sub

        ''' <summary>The grid shows one band: Bands(0).</summary>
        Public ReadOnly Property Bands(ByVal index As Integer) As UltraGridBand
            Get
                ' Only index 0 is accepted here and any other throws, unlike Infragistics, where
                ' Bands holds a band for each level of a hierarchical data source and its count
                ' can be read.
                If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
                Return m_Band
            End Get
        End Property

        ''' <summary>ExtendLastColumn stretches the last visible column to the grid's width.</summary>
        Public Property AutoFitStyle() As AutoFitStyle
            Get
                Return m_AutoFitStyle
            End Get
            Set(ByVal value As AutoFitStyle)
                m_AutoFitStyle = value
                m_Owner.ApplyLayout()
            End Set
        End Property
    End Class

    Public Class UltraGridBand
        Private m_Owner As UltraGrid
        Private m_ColHeadersVisible As Boolean = True
        Friend ColumnList As New List(Of UltraGridColumn)

        Public ReadOnly Property Override() As New UltraGridOverride
        ' stored only: the stand-in shows no band or group headers
        Public Property GroupHeadersVisible() As Boolean = True
        Public Property HeaderVisible() As Boolean

        Friend Sub New(ByVal owner As UltraGrid)
            m_Owner = owner
            Override.Owner = owner
        End Sub

        Public ReadOnly Property Columns() As ColumnsCollection
            Get
                Return New ColumnsCollection(ColumnList)
            End Get
        End Property

        Public Property ColHeadersVisible() As Boolean
            Get
                Return m_ColHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                m_ColHeadersVisible = value
                m_Owner.ApplyLayout()
            End Set
        End Property
    End Class

    ''' <summary>The band's columns, by index or by key (the field or property name).</summary>
    Public Class ColumnsCollection
        Inherits ReadOnlyCollection(Of UltraGridColumn)

        Friend Sub New(ByVal list As List(Of UltraGridColumn))
            MyBase.New(list)
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As UltraGridColumn
            Get
                For Each objColumn As UltraGridColumn In Me
                    If String.Equals(objColumn.Key, key, StringComparison.OrdinalIgnoreCase) Then Return objColumn
                Next
                Throw New ArgumentException("No column with key '" & key & "'.")
            End Get
        End Property
    End Class

    Public Class ColumnHeader
        Private m_Column As DataGridViewColumn
        Friend Sub New(ByVal column As DataGridViewColumn)
            m_Column = column
        End Sub
        Public Property Caption() As String
            Get
                Return m_Column.HeaderText
            End Get
            Set(ByVal value As String)
                m_Column.HeaderText = value
            End Set
        End Property
    End Class

    Public Class UltraGridColumn
        Private m_Owner As UltraGrid
        Private m_Hidden As Boolean
        Private m_Editor As RichTextEditor
        Private m_CellMultiLine As DefaultableBoolean
        Friend GridColumn As DataGridViewColumn

        Friend Sub New(ByVal owner As UltraGrid, ByVal gridColumn As DataGridViewColumn)
            m_Owner = owner
            Me.GridColumn = gridColumn
        End Sub

        Public ReadOnly Property Key() As String
            Get
                Return GridColumn.Name
            End Get
        End Property

        Public ReadOnly Property Header() As ColumnHeader
            Get
                Return New ColumnHeader(GridColumn)
            End Get
        End Property

        Public Property Hidden() As Boolean
            Get
                Return m_Hidden
            End Get
            Set(ByVal value As Boolean)
                m_Hidden = value
                m_Owner.ApplyLayout()
            End Set
        End Property

        ''' <summary>A RichTextEditor makes the column show the plain text of RTF values.</summary>
        Public Property Editor() As RichTextEditor
            Get
                Return m_Editor
            End Get
            Set(ByVal value As RichTextEditor)
                m_Editor = value
                m_Owner.ApplyLayout()
            End Set
        End Property

        Public Property CellMultiLine() As DefaultableBoolean
            Get
                Return m_CellMultiLine
            End Get
            Set(ByVal value As DefaultableBoolean)
                m_CellMultiLine = value
                m_Owner.ApplyLayout()
            End Set
        End Property
    End Class
#End Region

#Region " rows and cells "
    Public Class UltraGridRow
        Private m_Owner As UltraGrid
        Friend GridRow As DataGridViewRow

        Friend Sub New(ByVal owner As UltraGrid, ByVal gridRow As DataGridViewRow)
            m_Owner = owner
            Me.GridRow = gridRow
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return GridRow.Index
            End Get
        End Property

        Public Property Height() As Integer
            Get
                Return GridRow.Height
            End Get
            Set(ByVal value As Integer)
                GridRow.Height = Math.Max(value, GridRow.MinimumHeight)
            End Set
        End Property

        ''' <summary>Cells(key) or Cells(index).</summary>
        Public ReadOnly Property Cells(ByVal keyOrIndex As Object) As UltraGridCell
            Get
                Dim colColumns As ColumnsCollection = m_Owner.DisplayLayout.Bands(0).Columns
                If TypeOf keyOrIndex Is String Then Return New UltraGridCell(Me, colColumns(CStr(keyOrIndex)))
                Return New UltraGridCell(Me, colColumns(CInt(keyOrIndex)))
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Public ReadOnly Property Row() As UltraGridRow
        Public ReadOnly Property Column() As UltraGridColumn

        Friend Sub New(ByVal row As UltraGridRow, ByVal column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        ''' <summary>The value from the data source (RTF stays RTF).</summary>
        Public ReadOnly Property Value() As Object
            Get
                ' This Value is read-only and comes from the copy held in the inner grid, unlike
                ' Infragistics, where a cell's Value can also be set and is written through to the
                ' bound data source.
                Return Row.GridRow.Cells(Column.GridColumn.Index).Value
            End Get
        End Property

        Public Function GetUIElement() As UIElement
            ' This gives a new, unattached element on every call, unlike Infragistics, which
            ' returns the element the cell is drawn in, or Nothing when the cell is not on screen.
            Return New UIElement
        End Function
    End Class

    ''' <summary>The grid's rows in display order.</summary>
    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)
        Private m_Owner As UltraGrid

        Friend Sub New(ByVal owner As UltraGrid)
            m_Owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Owner.InnerGrid.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return m_Owner.RowFor(m_Owner.InnerGrid.Rows(index))
            End Get
        End Property

        Public Iterator Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            For i As Integer = 0 To Count - 1
                Yield Item(i)
            Next
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>What is selected: Rows, in display order.</summary>
    Public Class Selected
        Public ReadOnly Property Rows() As ReadOnlyCollection(Of UltraGridRow)

        Friend Sub New(ByVal owner As UltraGrid)
            Dim colRows As New List(Of UltraGridRow)
            For Each objRow As DataGridViewRow In owner.InnerGrid.SelectedRows
                colRows.Add(owner.RowFor(objRow))
            Next
            colRows.Sort(Function(a, b) a.Index.CompareTo(b.Index))
            Rows = colRows.AsReadOnly()
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' The grid: DataSource (DataTable, DataView or a list of objects) fills a DataGridView with one
    ''' column per field or property and one row per item, again whenever the list changes. User
    ''' clicks, double-clicks and keys on the inner grid are raised as this control's events.
    ''' </summary>
    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize

        Friend WithEvents InnerGrid As New DataGridView
        Private m_DataSource As Object
        Private WithEvents m_BindingList As IBindingList
        Private m_Initializing As Boolean
        Private m_LastMouseDown As Point

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
        Public Event DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs)
        Public Event DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs)
        Public Event BeforeEnterEditMode(ByVal sender As Object, ByVal e As CancelEventArgs)

        Public ReadOnly Property DisplayLayout() As UltraGridLayout
        Public Property UpdateMode() As UpdateMode ' stored only: edits stay in the grid

        Public Sub New()
            DisplayLayout = New UltraGridLayout(Me)
            InnerGrid.Dock = DockStyle.Fill
            InnerGrid.AllowUserToAddRows = False
            InnerGrid.AllowUserToDeleteRows = False
            InnerGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            InnerGrid.BackgroundColor = SystemColors.Window
            InnerGrid.RowHeadersWidth = 20
            Controls.Add(InnerGrid)
        End Sub

        Public ReadOnly Property Rows() As RowsCollection
            Get
                Return New RowsCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Selected() As Selected
            Get
                Return New Selected(Me)
            End Get
        End Property

        ''' <summary>The row holding the current cell, or Nothing.</summary>
        Public ReadOnly Property ActiveRow() As UltraGridRow
            Get
                ' ActiveRow is read-only here, unlike Infragistics, where it can also be set to
                ' move the active row.
                If InnerGrid.CurrentRow Is Nothing Then Return Nothing
                Return RowFor(InnerGrid.CurrentRow)
            End Get
        End Property

        Public Property DataSource() As Object
            Get
                Return m_DataSource
            End Get
            Set(ByVal value As Object)
                m_DataSource = value
                m_BindingList = Nothing
                BuildColumns()
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                FillRows()
                If Not value Is Nothing Then m_BindingList = TryCast(ListBindingHelper.GetList(value), IBindingList)
            End Set
        End Property

        Friend Function RowFor(ByVal gridRow As DataGridViewRow) As UltraGridRow
            If gridRow.Tag Is Nothing Then gridRow.Tag = New UltraGridRow(Me, gridRow)
            Return CType(gridRow.Tag, UltraGridRow)
        End Function

        Private Sub BuildColumns()
            Dim objBand As UltraGridBand = DisplayLayout.Bands(0)
            InnerGrid.Rows.Clear()
            InnerGrid.Columns.Clear()
            objBand.ColumnList.Clear()
            If m_DataSource Is Nothing Then Exit Sub
            For Each objProperty As PropertyDescriptor In ListBindingHelper.GetListItemProperties(m_DataSource)
                ' Every column is a plain text-box column whatever the property type, unlike
                ' Infragistics, which picks an editor by type, for example a check box for Boolean
                ' fields.
                Dim objGridColumn As New DataGridViewTextBoxColumn
                objGridColumn.Name = objProperty.Name
                objGridColumn.HeaderText = objProperty.DisplayName
                objGridColumn.ValueType = objProperty.PropertyType
                objGridColumn.SortMode = If(DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                InnerGrid.Columns.Add(objGridColumn)
                objBand.ColumnList.Add(New UltraGridColumn(Me, objGridColumn))
            Next
            ApplyLayout()
        End Sub

        Private Sub FillRows()
            InnerGrid.Rows.Clear()
            If m_DataSource Is Nothing OrElse InnerGrid.Columns.Count = 0 Then Exit Sub
            Dim colProperties As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(m_DataSource)
            For Each objItem As Object In ListBindingHelper.GetList(m_DataSource)
                Dim arrValues(InnerGrid.Columns.Count - 1) As Object
                For i As Integer = 0 To InnerGrid.Columns.Count - 1
                    arrValues(i) = colProperties(InnerGrid.Columns(i).Name).GetValue(objItem)
                Next
                ' The values are copied into unbound rows, so an edit in the grid never reaches
                ' the data source, unlike Infragistics, which binds its rows to the list items.
                InnerGrid.Rows.Add(arrValues)
            Next
            InnerGrid.ClearSelection()
            AutoSizeRows()
        End Sub

        Private Sub m_BindingList_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles m_BindingList.ListChanged
            Select Case e.ListChangedType
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                    DataSource = m_DataSource
                Case Else
                    FillRows()
            End Select
        End Sub

        ''' <summary>Puts the layout, band and column settings on the inner grid.</summary>
        Friend Sub ApplyLayout()
            If m_Initializing OrElse DisplayLayout Is Nothing Then Exit Sub
            Dim objOverride As UltraGridOverride = DisplayLayout.Override
            Dim objBand As UltraGridBand = DisplayLayout.Bands(0)
            Dim eMultiLine As DefaultableBoolean = objBand.Override.CellMultiLine
            Dim objLastVisible As UltraGridColumn = Nothing

            If eMultiLine = DefaultableBoolean.Default Then eMultiLine = objOverride.CellMultiLine
            InnerGrid.DefaultCellStyle.WrapMode = If(eMultiLine = DefaultableBoolean.True, DataGridViewTriState.True, DataGridViewTriState.False)
            InnerGrid.ReadOnly = (objOverride.CellClickAction = CellClickAction.RowSelect OrElse objBand.Override.CellClickAction = CellClickAction.RowSelect)
            InnerGrid.MultiSelect = Not (objOverride.SelectTypeRow = SelectType.Single OrElse objOverride.SelectTypeRow = SelectType.None)
            InnerGrid.ColumnHeadersVisible = objBand.ColHeadersVisible
            If Not objOverride.SelectedRowAppearance Is Nothing Then
                If Not objOverride.SelectedRowAppearance.BackColor.IsEmpty Then InnerGrid.DefaultCellStyle.SelectionBackColor = objOverride.SelectedRowAppearance.BackColor
                If Not objOverride.SelectedRowAppearance.ForeColor.IsEmpty Then InnerGrid.DefaultCellStyle.SelectionForeColor = objOverride.SelectedRowAppearance.ForeColor
            End If

            For Each objColumn As UltraGridColumn In objBand.ColumnList
                objColumn.GridColumn.Visible = Not objColumn.Hidden
                objColumn.GridColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                If objColumn.CellMultiLine <> DefaultableBoolean.Default Then
                    objColumn.GridColumn.DefaultCellStyle.WrapMode = If(objColumn.CellMultiLine = DefaultableBoolean.True, DataGridViewTriState.True, DataGridViewTriState.False)
                End If
                If Not objColumn.Hidden Then objLastVisible = objColumn
            Next
            If DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn AndAlso Not objLastVisible Is Nothing Then
                objLastVisible.GridColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
            AutoSizeRows()
            InnerGrid.Invalidate()
        End Sub

        ''' <summary>
        ''' RowSizing AutoFree fits each row to its (wrapped) text once; the heights can then be set
        ''' freely. The text is measured here because Mono's DataGridView sizes rows without wrapping.
        ''' </summary>
        Private Sub AutoSizeRows()
            If m_Initializing OrElse InnerGrid.Rows.Count = 0 Then Exit Sub
            If DisplayLayout.Bands(0).Override.RowSizing <> RowSizing.AutoFree AndAlso DisplayLayout.Override.RowSizing <> RowSizing.AutoFree Then Exit Sub
            For Each objRow As DataGridViewRow In InnerGrid.Rows
                Dim iHeight As Integer = InnerGrid.RowTemplate.Height
                For Each objCell As DataGridViewCell In objRow.Cells
                    If Not objCell.OwningColumn.Visible Then Continue For
                    Dim objStyle As DataGridViewCellStyle = objCell.InheritedStyle
                    Dim eFlags As TextFormatFlags = TextFormatFlags.NoPrefix
                    If objStyle.WrapMode = DataGridViewTriState.True Then eFlags = eFlags Or TextFormatFlags.WordBreak
                    Dim objSize As Size = TextRenderer.MeasureText(Convert.ToString(objCell.FormattedValue), objStyle.Font, New Size(Math.Max(1, objCell.OwningColumn.Width - objStyle.Padding.Horizontal - 4), Integer.MaxValue), eFlags)
                    iHeight = Math.Max(iHeight, objSize.Height + objStyle.Padding.Vertical + 6)
                Next
                objRow.Height = iHeight
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_Initializing = False
            ApplyLayout()
        End Sub

#Region " inner grid events "
        Private Sub InnerGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles InnerGrid.CellFormatting
            If e.ColumnIndex < 0 OrElse e.ColumnIndex >= DisplayLayout.Bands(0).ColumnList.Count Then Exit Sub
            Dim objEditor As RichTextEditor = DisplayLayout.Bands(0).ColumnList(e.ColumnIndex).Editor
            If objEditor Is Nothing Then Exit Sub
            e.Value = objEditor.GetDisplayText(e.Value)
            e.FormattingApplied = True
        End Sub

        ' Multi-line cells are drawn here with word wrap, since Mono's DataGridView draws one line only.
        Private Sub InnerGrid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles InnerGrid.CellPainting
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.CellStyle.WrapMode <> DataGridViewTriState.True Then Exit Sub
            Dim blnSelected As Boolean = (e.State And DataGridViewElementStates.Selected) <> 0
            Dim rText As Rectangle = e.CellBounds
            rText.Inflate(-2, -1)
            ' Mono's PaintBackground ignores the selection, so the background is filled here.
            Using objBrush As New SolidBrush(If(blnSelected, e.CellStyle.SelectionBackColor, e.CellStyle.BackColor))
                e.Graphics.FillRectangle(objBrush, e.CellBounds)
            End Using
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
            Dim objEditor As RichTextEditor = DisplayLayout.Bands(0).ColumnList(e.ColumnIndex).Editor
            Dim lstWords As List(Of KeyValuePair(Of String, Color)) = If(objEditor Is Nothing, Nothing, objEditor.GetColouredWords(e.Value))
            Dim clrText As Color = If(blnSelected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor)
            If lstWords Is Nothing Then
                TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle.Font, rText, clrText, TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Else
                ' Rich text is laid out word by word, a coloured word in its colour, black ones in the row's.
                Dim ptWord As Point = rText.Location
                Dim eFlags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding
                Dim iSpace As Integer = TextRenderer.MeasureText("a a", e.CellStyle.Font, Size.Empty, eFlags).Width - TextRenderer.MeasureText("aa", e.CellStyle.Font, Size.Empty, eFlags).Width
                For Each objWord As KeyValuePair(Of String, Color) In lstWords
                    Dim szWord As Size = TextRenderer.MeasureText(objWord.Key, e.CellStyle.Font, Size.Empty, eFlags)
                    If ptWord.X > rText.Left AndAlso ptWord.X + szWord.Width > rText.Right Then ptWord = New Point(rText.Left, ptWord.Y + szWord.Height)
                    TextRenderer.DrawText(e.Graphics, objWord.Key, e.CellStyle.Font, ptWord, If(objWord.Value.ToArgb() = Color.Black.ToArgb(), clrText, objWord.Value), eFlags)
                    ptWord.X += szWord.Width + iSpace
                Next
            End If
            e.Handled = True
        End Sub

        Private Sub InnerGrid_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles InnerGrid.RowPostPaint
            Dim objAppearance As Appearance = DisplayLayout.Override.SelectedRowAppearance
            If Not InnerGrid.Rows(e.RowIndex).Selected OrElse objAppearance Is Nothing OrElse objAppearance.BorderColor.IsEmpty Then Exit Sub
            Using objPen As New Pen(objAppearance.BorderColor)
                e.Graphics.DrawRectangle(objPen, e.RowBounds.X, e.RowBounds.Y, e.RowBounds.Width - 1, e.RowBounds.Height - 1)
            End Using
        End Sub

        Private Sub InnerGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles InnerGrid.CellBeginEdit
            Dim objArgs As New CancelEventArgs
            RaiseEvent BeforeEnterEditMode(Me, objArgs)
            e.Cancel = objArgs.Cancel
        End Sub

        Private Sub InnerGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles InnerGrid.MouseDown
            m_LastMouseDown = e.Location
        End Sub

        Private Sub InnerGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InnerGrid.Click
            OnClick(e)
        End Sub

        ' A double-click on a row raises DoubleClickRow, then DoubleClickCell (on a cell), then DoubleClick.
        Private Sub InnerGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles InnerGrid.DoubleClick
            Dim objHit As DataGridView.HitTestInfo = InnerGrid.HitTest(m_LastMouseDown.X, m_LastMouseDown.Y)
            If objHit.RowIndex >= 0 Then
                Dim objRow As UltraGridRow = RowFor(InnerGrid.Rows(objHit.RowIndex))
                RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(objRow))
                If objHit.ColumnIndex >= 0 Then
                    RaiseEvent DoubleClickCell(Me, New DoubleClickCellEventArgs(New UltraGridCell(objRow, DisplayLayout.Bands(0).ColumnList(objHit.ColumnIndex))))
                End If
            End If
            OnDoubleClick(e)
        End Sub

        Private Sub InnerGrid_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles InnerGrid.KeyUp
            OnKeyUp(e)
        End Sub
#End Region

    End Class

End Namespace
