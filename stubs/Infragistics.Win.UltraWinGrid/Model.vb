' Stand-in for the Infragistics.Win.UltraWinGrid assembly: layout, bands, columns, rows and
' cells over the DataGridView that UltraGrid is built on.
Imports Infragistics.Shared
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' Mirrors UltraGrid's layout, bands and columns onto a DataGridView. A column keeps its hidden
    ''' flag, width and format in fields until Attach binds it to a grid column; after that, most
    ''' settings are read from and written to that grid column. Setting a column's SortIndicator
    ''' adds the column to its band's sorted list or removes it, then has the band sort the grid.
    ''' </summary>
    Public Enum AllowAddNew
        [Default] = 0
        Yes
        No
        TemplateOnBottom
        TemplateOnTop
    End Enum

    Public Enum SelectType
        [Default] = 0
        None
        [Single]
        Extended
        SingleAutoDrag
        ExtendedAutoDrag
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        Edit
        RowSelect
        CellSelect
        EditAndSelectText
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        [Select]
        SortSingle
        SortMulti
        ExternalSortSingle
        ExternalSortMulti
    End Enum

    Public Enum RowConnectorStyle
        [Default] = 0
        None
        Dotted
        Dashed
        Solid
    End Enum

    Public Enum ScrollStyle
        [Default] = 0
        Deferred
        Immediate
    End Enum

    Public Enum TabNavigation
        NextCell = 0
        NextControl
        NextControlOnLastCell
    End Enum

    Public Enum ViewStyleBand
        [Single] = 0
        Vertical
        Horizontal
        OutlookGroupBy
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns
        ExtendLastColumn
    End Enum

    Public Enum AllowColMoving
        [Default] = 0
        NotAllowed
        WithinBand
        WithinGroup
    End Enum

    Public Enum AllowColSwapping
        [Default] = 0
        NotAllowed
        WithinBand
        WithinGroup
    End Enum

    Public Enum AllowColSizing
        [Default] = 0
        None
        Free
        Synchronized
    End Enum

    Public Enum AllowGroupMoving
        [Default] = 0
        NotAllowed
        WithinBand
    End Enum

    Public Enum SortIndicator
        [Default] = 0
        None
        Ascending
        Descending
        Disabled
    End Enum

    Public Enum SummaryDisplayAreas
        None = 0
        [Default] = 1
        Top = 2
        Bottom = 4
    End Enum

    Public Enum VisibleRelation
        First = 0
        Last
        [Next]
        Previous
    End Enum

    Public Enum FilterUIType
        [Default] = 0
        HeaderIcons
        FilterRow
    End Enum

    Public Enum GridRowType
        DataRow = 1
        GroupByRow = 2
    End Enum

    Public Class GroupByBox
        Public Property Hidden As Boolean
        Public Property Prompt As String
    End Class

    Public Class UltraGridOverride
        Friend Owner As UltraGridLayout
        Private mAllowRowFiltering As DefaultableBoolean
        Public Property FilterUIType As FilterUIType
        Public Property MaxSelectedRows As Integer
        Public Property MaxSelectedCells As Integer
        Public Property GroupByRowDescriptionMask As String
        Public Property BorderStyleCardArea As UIElementBorderStyle

        ' Row filtering shows the grid's filter box.
        Public Property AllowRowFiltering As DefaultableBoolean
            Get
                Return mAllowRowFiltering
            End Get
            Set(ByVal value As DefaultableBoolean)
                mAllowRowFiltering = value
                ' FilterUIType plays no part here, and a True value just shows the grid's filter
                ' box; in UltraGrid, FilterUIType decides whether row filtering appears as header
                ' icons or as a filter row.
                If Owner IsNot Nothing AndAlso Owner.Grid IsNot Nothing Then Owner.Grid.ShowFilterBox(value = DefaultableBoolean.True)
            End Set
        End Property

        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSwapping As AllowColSwapping
        Public Property AllowColSizing As AllowColSizing
        Public Property AllowGroupMoving As AllowGroupMoving
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property HeaderClickAction As HeaderClickAction
        Public Property RowSelectors As DefaultableBoolean
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property SelectTypeGroupByRow As SelectType
        Public Property SelectTypeRow As SelectType
        Public Property SummaryDisplayArea As SummaryDisplayAreas
        Public Property ImageSize As Size
        Public Property RowAppearance As New Appearance
        Public Property CardAreaAppearance As New Appearance
        Public Property ActiveRowAppearance As New Appearance
        Public Property SelectedRowAppearance As New Appearance
        Public Property RowPreviewAppearance As New Appearance
        Public Property CellAppearance As New Appearance
    End Class

    Public Class ColumnHeader
        Friend Column As UltraGridColumn
        Private mCaption As String

        Public ReadOnly Property Height As Integer
            Get
                Return If(Column.GridColumn Is Nothing, 0, Column.GridColumn.DataGridView.ColumnHeadersHeight)
            End Get
        End Property

        Public Property Appearance As New Appearance

        Public Property Caption As String
            Get
                Return If(mCaption, Column.Key)
            End Get
            Set(ByVal value As String)
                mCaption = value
                If Column.GridColumn IsNot Nothing Then Column.GridColumn.HeaderText = Caption
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                Return If(Column.GridColumn Is Nothing, Column.Index, Column.GridColumn.DisplayIndex)
            End Get
            Set(ByVal value As Integer)
                If Column.GridColumn Is Nothing OrElse value < 0 Then Return
                ' The column moves there (to the last place when beyond it) and the others shift. Each
                ' column in the new order is sent to the end in turn: past it where the DataGridView
                ' takes that (Mono's, which renumbers the display indexes on each change), else last.
                Dim columns As DataGridViewColumnCollection = Column.GridColumn.DataGridView.Columns
                Dim order As List(Of DataGridViewColumn) = columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).ToList()
                order.Remove(Column.GridColumn)
                order.Insert(Math.Min(value, order.Count), Column.GridColumn)
                For Each c As DataGridViewColumn In order
                    Try
                        c.DisplayIndex = columns.Count
                    Catch ex As ArgumentOutOfRangeException
                        c.DisplayIndex = columns.Count - 1
                    End Try
                Next
            End Set
        End Property
    End Class

    Public Class UltraGridColumn
        Inherits OwnedSubObjectBase(Of UltraGridBand)
        Friend GridColumn As DataGridViewColumn
        Private mHidden As Boolean
        Private mWidth As Integer = 100
        Private mFormat As String
        Private mSort As SortIndicator

        Public ReadOnly Property Header As New ColumnHeader
        Public Property CellAppearance As New Appearance
        Public Property DataType As Type = GetType(String)
        Public Property ValueList As Object

        Public Sub New(ByVal key As String)
            Me.Key = key
            Header.Column = Me
        End Sub

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return Owner
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return If(GridColumn Is Nothing, mHidden, Not GridColumn.Visible)
            End Get
            Set(ByVal value As Boolean)
                mHidden = value
                If GridColumn IsNot Nothing Then GridColumn.Visible = Not value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return If(GridColumn Is Nothing, mWidth, GridColumn.Width)
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                If GridColumn IsNot Nothing AndAlso value > 0 Then GridColumn.Width = value
            End Set
        End Property

        Public Property Format As String
            Get
                Return mFormat
            End Get
            Set(ByVal value As String)
                mFormat = value
                If GridColumn IsNot Nothing Then GridColumn.DefaultCellStyle.Format = value
            End Set
        End Property

        Public Property SortIndicator As SortIndicator
            Get
                Return mSort
            End Get
            Set(ByVal value As SortIndicator)
                mSort = value
                If Owner IsNot Nothing Then Owner.SortedColumns.Enter(Me, value = SortIndicator.Ascending OrElse value = SortIndicator.Descending)
                If Owner IsNot Nothing Then Owner.ApplySort()
            End Set
        End Property

        Public ReadOnly Property IsGroupByColumn As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SortedColumns.GroupByColumns.Contains(Me)
            End Get
        End Property

        ' The visible column next to (or first/last of) this one in the shown order.
        Public Function GetRelatedVisibleColumn(ByVal relation As VisibleRelation) As UltraGridColumn
            Dim cols = Owner.Columns.Where(Function(c) Not c.Hidden).OrderBy(Function(c) c.Header.VisiblePosition).ToList()
            Dim i As Integer = cols.IndexOf(Me)
            Select Case relation
                Case VisibleRelation.First : Return cols.FirstOrDefault()
                Case VisibleRelation.Last : Return cols.LastOrDefault()
                Case VisibleRelation.Next : Return If(i >= 0 AndAlso i + 1 < cols.Count, cols(i + 1), Nothing)
                Case Else : Return If(i > 0, cols(i - 1), Nothing)
            End Select
        End Function

        ' At least the width its header and values need (Mono's preferred width can be near zero).
        Public Sub PerformAutoResize()
            If GridColumn Is Nothing Then Return
            Dim grid As DataGridView = GridColumn.DataGridView
            Dim need As Integer = TextRenderer.MeasureText(GridColumn.HeaderText, If(grid.ColumnHeadersDefaultCellStyle.Font, grid.Font)).Width
            For Each r As DataGridViewRow In grid.Rows
                If Not r.IsNewRow Then need = Math.Max(need, TextRenderer.MeasureText(CStr(r.Cells(GridColumn.Index).FormattedValue), grid.Font).Width)
            Next
            GridColumn.Width = Math.Max(GridColumn.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True), need + 12)
        End Sub

        ' Binds this column to the grid column of its key.
        Friend Sub Attach(ByVal col As DataGridViewColumn)
            GridColumn = col
            col.Tag = Me
            If Header.Caption IsNot Nothing Then col.HeaderText = Header.Caption
            If mHidden Then col.Visible = False
            If mFormat IsNot Nothing Then col.DefaultCellStyle.Format = mFormat
            ' A date column with no format of its own shows the date alone, as the grid's date editor does.
            If mFormat Is Nothing AndAlso (col.ValueType Is GetType(Date) OrElse DataType Is GetType(Date)) Then col.DefaultCellStyle.Format = "d"
            If TypeOf col.DataGridView.DataSource Is Object AndAlso col.ValueType IsNot Nothing Then DataType = col.ValueType
        End Sub
    End Class

    ''' <summary>Walks a list from before its first item; the grid's row and column enumerators.</summary>
    Public Class ListEnumerator(Of T)
        Implements IEnumerator(Of T)
        Private ReadOnly mList As List(Of T)
        Private mIndex As Integer = -1

        Friend Sub New(ByVal list As List(Of T))
            mList = list
        End Sub

        Public ReadOnly Property Current As T Implements IEnumerator(Of T).Current
            Get
                Return mList(mIndex)
            End Get
        End Property

        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            mIndex += 1
            Return mIndex < mList.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            mIndex = -1
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ColumnEnumerator
        Inherits ListEnumerator(Of UltraGridColumn)

        Friend Sub New(ByVal list As List(Of UltraGridColumn))
            MyBase.New(list)
        End Sub
    End Class

    Public Class ColumnsCollection
        Inherits OwnedSubObjectsCollectionBase(Of UltraGridColumn, UltraGridBand)

        Friend Sub New(ByVal band As UltraGridBand)
            MyBase.New(band)
        End Sub

        ' An unbound column added to the band (and to the grid when bound).
        Public Overloads Function Add(ByVal key As String) As UltraGridColumn
            Return Add(key, key)
        End Function

        Public Overloads Function Add(ByVal key As String, ByVal caption As String) As UltraGridColumn
            Dim col As New UltraGridColumn(key)
            col.Header.Caption = caption
            Add(col)
            Dim dgv As DataGridView = If(Owner.Owner Is Nothing, Nothing, Owner.Owner.Grid)
            If dgv IsNot Nothing Then
                Dim i As Integer = dgv.Columns.Add(key, caption)
                col.Attach(dgv.Columns(i))
            End If
            Return col
        End Function

        Protected Overrides Sub OnRemoved(ByVal obj As UltraGridColumn)
            If obj.GridColumn IsNot Nothing AndAlso obj.GridColumn.DataGridView IsNot Nothing AndAlso obj.GridColumn.DataPropertyName = "" Then obj.GridColumn.DataGridView.Columns.Remove(obj.GridColumn)
            MyBase.OnRemoved(obj)
        End Sub

        Public Shadows Function GetEnumerator() As ColumnEnumerator
            Return New ColumnEnumerator(New List(Of UltraGridColumn)(List))
        End Function
    End Class

    Public Class SortedColumnsCollection
        Implements IEnumerable
        Private ReadOnly mBand As UltraGridBand
        Private ReadOnly mList As New List(Of UltraGridColumn)
        Friend ReadOnly GroupByColumns As New List(Of UltraGridColumn)

        Friend Sub New(ByVal band As UltraGridBand)
            mBand = band
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridColumn
            Get
                Return mList(index)
            End Get
        End Property

        Public Function Exists(ByVal key As String) As Boolean
            Return mList.Any(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Add(ByVal column As UltraGridColumn, ByVal descending As Boolean) As UltraGridColumn
            Return Add(column, descending, False)
        End Function

        ' Sorts by the column; a group-by column also groups the band's rows.
        Public Function Add(ByVal column As UltraGridColumn, ByVal descending As Boolean, ByVal groupBy As Boolean) As UltraGridColumn
            If Not mList.Contains(column) Then mList.Add(column)
            If groupBy AndAlso Not GroupByColumns.Contains(column) Then GroupByColumns.Add(column)
            column.SortIndicator = If(descending, SortIndicator.Descending, SortIndicator.Ascending)
            Return column
        End Function

        ' A column whose sort is set enters the list (as a header click enters it); one left unsorted leaves it.
        Friend Sub Enter(ByVal column As UltraGridColumn, ByVal sorted As Boolean)
            If Not sorted Then
                mList.Remove(column)
            ElseIf Not mList.Contains(column) Then
                mList.Add(column)
            End If
        End Sub

        Public Sub Remove(ByVal column As UltraGridColumn)
            mList.Remove(column)
            GroupByColumns.Remove(column)
            column.SortIndicator = SortIndicator.None
        End Sub

        Public Sub Clear()
            mList.Clear()
            GroupByColumns.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridBand
        Inherits OwnedSubObjectBase(Of UltraGridLayout)
        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property SortedColumns As SortedColumnsCollection
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property Hidden As Boolean
        Public Property AutoPreviewEnabled As Boolean
        Public Property CardView As Boolean
        Public Property AutoPreviewField As String
        Public Property AutoPreviewMaxLines As Integer
        Public Property AutoPreviewIndentation As Integer
        Public ReadOnly Property CardSettings As New CardSettings
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection

        Public Sub New(ByVal key As String, ByVal parentIndex As Integer)
            Me.Key = key
            Columns = New ColumnsCollection(Me)
            SortedColumns = New SortedColumnsCollection(Me)
            ColumnFilters = New ColumnFiltersCollection(Me)
        End Sub

        ''' <summary>
        ''' Both arguments are ignored in this stub, so the result is always the first unhidden
        ''' column by visible position; in UltraGrid, the scroll region and the
        ''' includeNonActivateable flag can change which column comes back.
        ''' </summary>
        Public Function GetFirstVisibleCol(Optional ByVal region As Object = Nothing, Optional ByVal includeNonActivateable As Boolean = True) As UltraGridColumn
            Return Columns.Where(Function(c) Not c.Hidden).OrderBy(Function(c) c.Header.VisiblePosition).FirstOrDefault()
        End Function

        Public Function GetExtent() As Integer
            Return Columns.Where(Function(c) Not c.Hidden).Sum(Function(c) c.Width)
        End Function

        ' Sorts the grid by the first sorted column (a DataGridView sorts by one column).
        Friend Sub ApplySort()
            Dim g As DataGridView = If(Owner Is Nothing, Nothing, Owner.Grid)
            If g Is Nothing Then Return
            Dim col As UltraGridColumn = SortedColumns.Cast(Of UltraGridColumn).FirstOrDefault(Function(c) c.SortIndicator = SortIndicator.Ascending OrElse c.SortIndicator = SortIndicator.Descending)
            If col Is Nothing OrElse col.GridColumn Is Nothing OrElse g.DataSource Is Nothing Then Return
            If col.GridColumn.SortMode = DataGridViewColumnSortMode.NotSortable Then Return
            g.Sort(col.GridColumn, If(col.SortIndicator = SortIndicator.Descending, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending))
        End Sub
    End Class

    Public Class CardSettings
        Public Property ShowCaption As Boolean = True
    End Class

    Public Class ColumnFiltersCollection
        Private ReadOnly mBand As UltraGridBand

        Friend Sub New(ByVal band As UltraGridBand)
            mBand = band
        End Sub

        Public Sub ClearAllFilters()
            If mBand.Owner IsNot Nothing AndAlso mBand.Owner.Grid IsNot Nothing Then mBand.Owner.Grid.ApplyFilter("")
        End Sub
    End Class

    Public Class BandsCollection
        Inherits OwnedSubObjectsCollectionBase(Of UltraGridBand, UltraGridLayout)

        Friend Sub New(ByVal layout As UltraGridLayout)
            MyBase.New(layout)
        End Sub
    End Class

    Public Class BandsSerializer
        Private ReadOnly mLayout As UltraGridLayout

        Friend Sub New(ByVal layout As UltraGridLayout)
            mLayout = layout
        End Sub

        ' Designer bands replace the default band of the same position.
        Public Sub Add(ByVal band As UltraGridBand)
            If mLayout.Bands.Count > 0 AndAlso band.Key = "" Then mLayout.Bands.RemoveAt(0)
            mLayout.Bands.Insert(0, band)
        End Sub
    End Class

    Public Enum PropertyCategories
        All = -1
        Bands = 1
        ColumnFilters = 2
        Groups = 4
        SortedColumns = 8
        Summaries = 16
        General = 32
    End Enum
End Namespace
