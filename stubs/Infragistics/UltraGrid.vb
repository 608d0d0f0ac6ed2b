' A small stand-in for the Infragistics Windows Forms controls, which can't be had here, written
' from the callers' use in src/: the grid the list forms show, built on a DataGridView. Binding a
' DataTable or DataView makes one column per data column and raises InitializeLayout; a column
' styled as a button gets a button column, which shows its CellButtonAppearance image and raises
' ClickCellButton when clicked. Layout settings the DataGridView has no use for are only held.
Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraGrid
        Inherits DataGridView

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event ClickCellButton(sender As Object, e As CellEventArgs)

        Private ReadOnly m_layout As UltraGridLayout

        Public Sub New()
            AutoGenerateColumns = False
            m_layout = New UltraGridLayout(Me)
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return m_layout
            End Get
        End Property

        ''' <summary>
        ''' A DataTable or DataView. The bound columns come ahead of the unbound ones added with
        ''' Columns.Add, and InitializeLayout is raised once they are in place.
        ''' </summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                Dim tblData As DataTable = TryCast(value, DataTable)
                If TypeOf value Is DataView Then tblData = DirectCast(value, DataView).Table

                MyBase.DataSource = Nothing
                m_layout.Bands(0).Columns.Bind(tblData)
                ApplyLayout()
                MyBase.DataSource = value
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(m_layout))
            End Set
        End Property

        Protected Overrides Sub OnCreateControl()
            ApplyLayout()
            MyBase.OnCreateControl()
        End Sub

        ''' <summary>Applies the layout's settings that a DataGridView can show.</summary>
        Private Sub ApplyLayout()
            Dim ovr As UltraGridOverride = m_layout.Override

            If ovr.DefaultRowHeight > 0 Then RowTemplate.Height = ovr.DefaultRowHeight
            Me.ReadOnly = (ovr.AllowUpdate = DefaultableBoolean.False)
            AllowUserToAddRows = (ovr.AllowAddNew = AllowAddNew.Yes) AndAlso Not Me.ReadOnly
            AllowUserToDeleteRows = (ovr.AllowDelete <> DefaultableBoolean.False) AndAlso Not Me.ReadOnly
            RowHeadersVisible = (ovr.RowSelectors <> DefaultableBoolean.False)

            If Not m_layout.Appearance.BackColor.IsEmpty Then BackgroundColor = m_layout.Appearance.BackColor
            If Not ovr.RowAppearance.BackColor.IsEmpty Then DefaultCellStyle.BackColor = ovr.RowAppearance.BackColor
            If Not ovr.ActiveRowAppearance.BackColor.IsEmpty Then DefaultCellStyle.SelectionBackColor = ovr.ActiveRowAppearance.BackColor
            If Not ovr.ActiveRowAppearance.ForeColor.IsEmpty Then DefaultCellStyle.SelectionForeColor = ovr.ActiveRowAppearance.ForeColor
            If Not ovr.HeaderAppearance.BackColor.IsEmpty Then
                EnableHeadersVisualStyles = False
                ColumnHeadersDefaultCellStyle.BackColor = ovr.HeaderAppearance.BackColor
            End If

            ' The band's own setting comes before the layout's.
            Dim clrAlternate As Color = m_layout.Bands(0).Override.RowAlternateAppearance.BackColor
            If clrAlternate.IsEmpty Then clrAlternate = ovr.RowAlternateAppearance.BackColor
            AlternatingRowsDefaultCellStyle.BackColor = clrAlternate
        End Sub

        Private Function ButtonColumnAt(intRowIndex As Integer, intColumnIndex As Integer) As UltraGridColumn
            If intRowIndex < 0 OrElse intColumnIndex < 0 OrElse Rows(intRowIndex).IsNewRow Then Return Nothing
            Dim col As UltraGridColumn = m_layout.Bands(0).Columns.FromGridColumn(Columns(intColumnIndex))
            If col Is Nothing OrElse col.Style <> ColumnStyle.Button Then Return Nothing
            Return col
        End Function

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            Dim col As UltraGridColumn = ButtonColumnAt(e.RowIndex, e.ColumnIndex)
            If col Is Nothing Then Return
            Dim row As New UltraGridRow(m_layout.Bands(0).Columns, Rows(e.RowIndex))
            RaiseEvent ClickCellButton(Me, New CellEventArgs(New UltraGridCell(row, col)))
        End Sub

        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim col As UltraGridColumn = ButtonColumnAt(e.RowIndex, e.ColumnIndex)
            If e.Handled OrElse col Is Nothing Then Return
            Dim img As Image = TryCast(col.CellButtonAppearance.Image, Image)
            If img Is Nothing Then Return

            ' The button first, then its image in the middle of it.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rect As Rectangle = e.CellBounds
            e.Graphics.DrawImage(img, rect.X + (rect.Width - img.Width) \ 2, rect.Y + (rect.Height - img.Height) \ 2, img.Width, img.Height)
            e.Handled = True
        End Sub
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs

        Friend Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub

        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class CellEventArgs
        Inherits EventArgs

        Friend Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub

        Public ReadOnly Property Cell As UltraGridCell
    End Class

    Public Class UltraGridLayout
        Private ReadOnly m_band As UltraGridBand

        Friend Sub New(grid As UltraGrid)
            m_band = New UltraGridBand(grid)
        End Sub

        ''' <summary>The grid shows one flat table, so there is only band 0.</summary>
        Public ReadOnly Property Bands(index As Integer) As UltraGridBand
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return m_band
            End Get
        End Property

        Public ReadOnly Property Override As New UltraGridOverride()
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public Property Appearance As New Appearance()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
    End Class

    Public Class GroupByBox
        Public Property Appearance As New Appearance()
        Public Property BandLabelAppearance As New Appearance()
        Public Property PromptAppearance As New Appearance()
        Public Property BorderStyle As UIElementBorderStyle
    End Class

    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As New Appearance()
        Public Property ActiveRowAppearance As New Appearance()
        Public Property CardAreaAppearance As New Appearance()
        Public Property CellAppearance As New Appearance()
        Public Property GroupByRowAppearance As New Appearance()
        Public Property HeaderAppearance As New Appearance()
        Public Property RowAppearance As New Appearance()
        Public Property RowAlternateAppearance As New Appearance()
        Public Property TemplateAddRowAppearance As New Appearance()
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property RowSelectors As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellClickAction As CellClickAction
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property SelectTypeRow As SelectType
        Public Property CellPadding As Integer
        ''' <summary>The height of the rows bound from then on.</summary>
        Public Property DefaultRowHeight As Integer
    End Class

    Public Class UltraGridBand
        Friend Sub New(grid As UltraGrid)
            Columns = New ColumnsCollection(grid)
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property Override As New UltraGridOverride()
    End Class

    Public Class ColumnsCollection
        Private ReadOnly m_grid As UltraGrid
        Private ReadOnly m_lstColumns As New List(Of UltraGridColumn)

        Friend Sub New(grid As UltraGrid)
            m_grid = grid
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim col As UltraGridColumn = m_lstColumns.Find(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
                If col Is Nothing Then Throw New ArgumentException("No column has the key '" & key & "'.", NameOf(key))
                Return col
            End Get
        End Property

        ''' <summary>Adds an unbound column.</summary>
        Public Sub Add(key As String, caption As String)
            Dim gridColumn As New DataGridViewTextBoxColumn() With {.Name = key, .HeaderText = caption}
            m_grid.Columns.Add(gridColumn)
            m_lstColumns.Add(New UltraGridColumn(gridColumn))
        End Sub

        Friend Function FromGridColumn(gridColumn As DataGridViewColumn) As UltraGridColumn
            Return m_lstColumns.Find(Function(c) c.GridColumn Is gridColumn)
        End Function

        ''' <summary>Replaces the bound columns with one per column of tblData, ahead of the unbound ones.</summary>
        Friend Sub Bind(tblData As DataTable)
            For Each col As UltraGridColumn In m_lstColumns.FindAll(Function(c) c.GridColumn.DataPropertyName <> "")
                m_grid.Columns.Remove(col.GridColumn)
                m_lstColumns.Remove(col)
            Next
            If tblData Is Nothing Then Return

            For intIndex As Integer = 0 To tblData.Columns.Count - 1
                Dim dataColumn As DataColumn = tblData.Columns(intIndex)
                Dim gridColumn As New DataGridViewTextBoxColumn() With {.Name = dataColumn.ColumnName, .HeaderText = dataColumn.Caption, .DataPropertyName = dataColumn.ColumnName}
                m_grid.Columns.Insert(intIndex, gridColumn)
                m_lstColumns.Insert(intIndex, New UltraGridColumn(gridColumn))
            Next
        End Sub
    End Class

    Public Class UltraGridColumn
        Private m_style As ColumnStyle

        Friend Sub New(gridColumn As DataGridViewColumn)
            Me.GridColumn = gridColumn
            Header = New ColumnHeader(Me)
        End Sub

        Friend Property GridColumn As DataGridViewColumn
        Public ReadOnly Property Header As ColumnHeader
        Public ReadOnly Property CellButtonAppearance As New Appearance()
        Public Property ButtonDisplayStyle As ButtonDisplayStyle

        Public ReadOnly Property Key As String
            Get
                Return GridColumn.Name
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return Not GridColumn.Visible
            End Get
            Set(value As Boolean)
                GridColumn.Visible = Not value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return GridColumn.Width
            End Get
            Set(value As Integer)
                GridColumn.Width = value
            End Set
        End Property

        ''' <summary>Button puts a button column in the grid in place of this one.</summary>
        Public Property Style As ColumnStyle
            Get
                Return m_style
            End Get
            Set(value As ColumnStyle)
                m_style = value
                If value <> ColumnStyle.Button OrElse TypeOf GridColumn Is DataGridViewButtonColumn Then Return

                Dim buttonColumn As New DataGridViewButtonColumn() With {
                    .Name = GridColumn.Name, .HeaderText = GridColumn.HeaderText, .DataPropertyName = GridColumn.DataPropertyName,
                    .Width = GridColumn.Width, .Visible = GridColumn.Visible}
                Dim grid As DataGridView = GridColumn.DataGridView
                Dim intIndex As Integer = GridColumn.Index
                grid.Columns.RemoveAt(intIndex)
                grid.Columns.Insert(intIndex, buttonColumn)
                GridColumn = buttonColumn
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Private ReadOnly m_column As UltraGridColumn

        Friend Sub New(column As UltraGridColumn)
            m_column = column
        End Sub

        Public Property Caption As String
            Get
                Return m_column.GridColumn.HeaderText
            End Get
            Set(value As String)
                m_column.GridColumn.HeaderText = value
            End Set
        End Property

        ''' <summary>The column's place on screen; a place past the last column puts it last.</summary>
        Public Property VisiblePosition As Integer
            Get
                Return m_column.GridColumn.DisplayIndex
            End Get
            Set(value As Integer)
                Dim intLast As Integer = m_column.GridColumn.DataGridView.Columns.Count - 1
                m_column.GridColumn.DisplayIndex = Math.Max(0, Math.Min(value, intLast))
            End Set
        End Property
    End Class

    Public Class UltraGridRow
        Private ReadOnly m_columns As ColumnsCollection

        Friend Sub New(columns As ColumnsCollection, gridRow As DataGridViewRow)
            m_columns = columns
            Me.GridRow = gridRow
        End Sub

        Friend ReadOnly Property GridRow As DataGridViewRow

        Public ReadOnly Property Cells(key As String) As UltraGridCell
            Get
                Return New UltraGridCell(Me, m_columns(key))
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn

        Public ReadOnly Property Value As Object
            Get
                Return Row.GridRow.Cells(Column.GridColumn.Index).Value
            End Get
        End Property
    End Class

    Public Enum ColumnStyle
        [Default]
        Button
    End Enum

    Public Enum ButtonDisplayStyle
        Always
    End Enum

    Public Enum AllowAddNew
        No
        Yes
    End Enum

    Public Enum CellClickAction
        EditAndSelectText
    End Enum

    Public Enum HeaderClickAction
        SortMulti
    End Enum

    Public Enum SelectType
        [Single]
    End Enum

    Public Enum ScrollBounds
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Immediate
        Deferred
    End Enum

End Namespace
