' Stand-in for the Infragistics.Win.UltraWinGrid assembly: UltraGrid on a DataGridView. It binds
' DataSource/DataMember, mirrors the grid columns (and the bound table's hidden fields, hidden) as
' band 0's columns and the grid rows as UltraGridRows, and raises InitializeLayout/InitializeRow on
' binding (a row bound while InitializeRow is off is initialised when the rows are next read) and
' the row events when the user acts.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Class UltraGridCell
        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn
        Public Property Appearance As New Appearance

        Friend Sub New(ByVal row As UltraGridRow, ByVal column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        Private ReadOnly Property GridCell As DataGridViewCell
            Get
                If Row.GridRow Is Nothing OrElse Column.GridColumn Is Nothing Then Return Nothing
                Return Row.GridRow.Cells(Column.GridColumn.Index)
            End Get
        End Property

        Public Property Value As Object
            Get
                Dim c As DataGridViewCell = GridCell
                If c IsNot Nothing Then Return c.Value
                ' A hidden field of the bound table has no grid cell: its value is the bound row's.
                Dim item As DataRowView = If(Row.GridRow Is Nothing, Nothing, TryCast(Row.GridRow.DataBoundItem, DataRowView))
                Return If(item IsNot Nothing AndAlso item.Row.Table.Columns.Contains(Column.Key), item.Row(Column.Key), Nothing)
            End Get
            Set(ByVal value As Object)
                Dim c As DataGridViewCell = GridCell
                ' Writing to a hidden table field, which has no grid cell, is dropped in this
                ' stub; in Infragistics, setting a cell's Value updates the bound data.
                If c IsNot Nothing Then c.Value = value
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing OrElse IsDBNull(v) Then Return ""
                If Column.Format <> "" AndAlso TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(Column.Format, Nothing)
                Return v.ToString()
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Implements IEnumerable
        Private ReadOnly mRow As UltraGridRow
        Private ReadOnly mCells As New Dictionary(Of UltraGridColumn, UltraGridCell)

        Friend Sub New(ByVal row As UltraGridRow)
            mRow = row
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridCell
            Get
                Return Item(mRow.Band.Columns(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridCell
            Get
                Return Item(mRow.Band.Columns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal column As UltraGridColumn) As UltraGridCell
            Get
                Dim c As UltraGridCell = Nothing
                If Not mCells.TryGetValue(column, c) Then
                    c = New UltraGridCell(mRow, column)
                    mCells(column) = c
                End If
                Return c
            End Get
        End Property

        Public Function Exists(ByVal key As String) As Boolean
            Return mRow.Band.Columns.Exists(key)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return mRow.Band.Columns.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mRow.Band.Columns.Select(Function(c) Item(c)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class UltraGridRow
        Friend GridRow As DataGridViewRow
        Friend mGrid As UltraGrid
        Private mCells As CellsCollection
        Public Property Appearance As New Appearance
        Public Property Tag As Object
        Public Property Description As String
        Friend Initialized As Boolean

        Friend Sub New(ByVal grid As UltraGrid, ByVal row As DataGridViewRow)
            mGrid = grid
            GridRow = row
        End Sub

        Public ReadOnly Property Band As UltraGridBand
            Get
                Return mGrid.DisplayLayout.Bands(0)
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                If mCells Is Nothing Then mCells = New CellsCollection(Me)
                Return mCells
            End Get
        End Property

        Public Overridable ReadOnly Property Index As Integer
            Get
                Return If(GridRow Is Nothing, -1, GridRow.Index)
            End Get
        End Property

        Public Overridable ReadOnly Property IsGroupByRow As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable Property Expanded As Boolean = True

        Public ReadOnly Property IsExpanded As Boolean
            Get
                Return Expanded
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return GridRow IsNot Nothing AndAlso Not GridRow.Visible
            End Get
            Set(ByVal value As Boolean)
                If GridRow IsNot Nothing Then GridRow.Visible = Not value
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return If(GridRow Is Nothing, 0, GridRow.Height)
            End Get
            Set(ByVal value As Integer)
                If GridRow IsNot Nothing Then GridRow.Height = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return GridRow IsNot Nothing AndAlso GridRow.Selected
            End Get
            Set(ByVal value As Boolean)
                If GridRow IsNot Nothing Then GridRow.Selected = value
            End Set
        End Property

        Public Function GetCellValue(ByVal key As String) As Object
            Return Cells(key).Value
        End Function

        Public Function GetCellValue(ByVal column As UltraGridColumn) As Object
            Return Cells(column).Value
        End Function

        Public Function GetCellText(ByVal column As UltraGridColumn) As String
            Return Cells(column).Text
        End Function

        Public Sub Activate()
            mGrid.ActiveRow = Me
        End Sub

        Public Function Delete() As Boolean
            Return Delete(True)
        End Function

        Public Function Delete(ByVal displayPrompt As Boolean) As Boolean
            If GridRow Is Nothing OrElse GridRow.IsNewRow Then Return False
            If displayPrompt AndAlso MessageBox.Show("Delete the selected row?", "Delete Row", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return False
            mGrid.Rows_RemoveAt(GridRow)
            Return True
        End Function

        Public Sub Refresh()
            If GridRow IsNot Nothing Then mGrid.InvalidateRow(GridRow.Index)
        End Sub
    End Class

    ' A heading row over the data rows that share the group-by columns' values.
    Public Class UltraGridGroupByRow
        Inherits UltraGridRow
        Public ReadOnly Property Rows As RowsCollection
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Column As UltraGridColumn

        Friend Sub New(ByVal grid As UltraGrid, ByVal column As UltraGridColumn, ByVal value As Object, ByVal rows As List(Of UltraGridRow))
            MyBase.New(grid, Nothing)
            Me.Column = column
            Me.Value = value
            Me.Rows = New RowsCollection(grid, rows)
            Description = column.Header.Caption & " : " & Convert.ToString(value) & " (" & rows.Count & " item" & If(rows.Count = 1, "", "s") & ")"
        End Sub

        Public Overrides ReadOnly Property IsGroupByRow As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class RowEnumerator
        Inherits ListEnumerator(Of UltraGridRow)

        Friend Sub New(ByVal rows As List(Of UltraGridRow))
            MyBase.New(rows)
        End Sub
    End Class

    Public Class RowsCollection
        Inherits Infragistics.Shared.ListBase(Of UltraGridRow)
        Private ReadOnly mGrid As UltraGrid
        Private ReadOnly mFixed As List(Of UltraGridRow)

        Friend Sub New(ByVal grid As UltraGrid, Optional ByVal fixed As List(Of UltraGridRow) = Nothing)
            mGrid = grid
            mFixed = fixed
        End Sub

        Protected Overrides ReadOnly Property List As List(Of UltraGridRow)
            Get
                If mFixed IsNot Nothing Then Return mFixed
                mGrid.InitializeRows()
                Return mGrid.DataRows()
            End Get
        End Property

        Public ReadOnly Property All As Object()
            Get
                Return List.ToArray()
            End Get
        End Property

        ''' <summary>
        ''' Rows gives the data rows even while columns are grouped, and this is fixed to False; in
        ''' Infragistics the top-level collection then holds the group-by rows and reports True.
        ''' </summary>
        Public ReadOnly Property IsGroupByRows As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The recursive argument is ignored. GroupByRows builds new group rows on each call, so
        ''' the Expanded value set here is not seen on group rows read later; Infragistics expands
        ''' the grid's own group rows.
        ''' </summary>
        Public Sub ExpandAll(ByVal recursive As Boolean)
            For Each g As UltraGridGroupByRow In mGrid.GroupByRows()
                g.Expanded = True
            Next
        End Sub

        ''' <summary>
        ''' As in ExpandAll, the collapsed state is not kept on group rows read later; in
        ''' Infragistics the grid's group rows collapse.
        ''' </summary>
        Public Sub CollapseAll(ByVal recursive As Boolean)
            For Each g As UltraGridGroupByRow In mGrid.GroupByRows()
                g.Expanded = False
            Next
        End Sub

        ' Data rows, or the group-by rows of the band's group-by columns.
        Public Function GetRowEnumerator(ByVal rowTypes As GridRowType, ByVal band As UltraGridBand, ByVal bandToTraverse As UltraGridBand) As IEnumerable
            ' The band and bandToTraverse arguments are ignored, and group rows plus band 0's data
            ' rows are returned regardless; Infragistics limits the walk to the bands given.
            Dim result As New List(Of UltraGridRow)
            If (rowTypes And GridRowType.GroupByRow) <> 0 Then result.AddRange(mGrid.GroupByRows())
            If (rowTypes And GridRowType.DataRow) <> 0 Then result.AddRange(List)
            Return result
        End Function

        Public Shadows Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(New List(Of UltraGridRow)(List))
        End Function
    End Class

    Public Class SelectedRowsCollection
        Inherits Infragistics.Shared.ListBase(Of UltraGridRow)
        Private ReadOnly mGrid As UltraGrid

        Friend Sub New(ByVal grid As UltraGrid)
            mGrid = grid
        End Sub

        Protected Overrides ReadOnly Property List As List(Of UltraGridRow)
            Get
                Return mGrid.DataRows().Where(Function(r) r.Selected).ToList()
            End Get
        End Property

        Public Sub Add(ByVal row As UltraGridRow)
            row.Selected = True
        End Sub

        Public Sub AddRange(ByVal rows As UltraGridRow())
            For Each r As UltraGridRow In rows
                r.Selected = True
            Next
        End Sub

        Public Sub Clear()
            mGrid.ClearSelection()
        End Sub
    End Class

    Public Class Selected
        Public ReadOnly Property Rows As SelectedRowsCollection

        Friend Sub New(ByVal grid As UltraGrid)
            Rows = New SelectedRowsCollection(grid)
        End Sub
    End Class

    Public Enum GridEventIds
        InitializeLayout
        InitializeRow
        InitializeGroupByRow
        AfterRowActivate
        AfterSelectChange
        AfterSortChange
        AfterColPosChanged
        AfterColRegionScroll
        DoubleClickRow
    End Enum

    Public Class GridEventManager
        Inherits Infragistics.Shared.EventManagerBase(Of GridEventIds)
    End Class

    ' The grid's surface: the element under a point shows the cell and row there.
    Friend Class GridUIElement
        Inherits UIElement
        Private ReadOnly mGrid As UltraGrid

        Public Sub New(ByVal grid As UltraGrid)
            mGrid = grid
        End Sub

        Public Overrides Function ElementFromPoint(ByVal point As Point) As UIElement
            Rect = mGrid.ClientRectangle
            If Not Rect.Contains(point) Then Return Nothing
            Dim hit As DataGridView.HitTestInfo = mGrid.HitTest(point.X, point.Y)
            If hit.RowIndex < 0 Then Return Me
            Dim row As UltraGridRow = mGrid.WrapRow(mGrid.BaseRows(hit.RowIndex))
            Dim rowEl As New UIElement(Me, mGrid.GetRowDisplayRectangle(hit.RowIndex, False)) With {.Context = row, .SelectableItem = row}
            If hit.ColumnIndex < 0 Then Return rowEl
            Dim col As UltraGridColumn = TryCast(mGrid.Columns(hit.ColumnIndex).Tag, UltraGridColumn)
            If col Is Nothing Then Return rowEl
            Return New UIElement(rowEl, mGrid.GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False)) With {.Context = row.Cells(col), .SelectableItem = row}
        End Function
    End Class

    Public Class UltraGridLayout
        Private ReadOnly mGrid As UltraGrid
        Public ReadOnly Property Bands As BandsCollection
        Public ReadOnly Property BandsSerializer As BandsSerializer
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property ViewStyleBand As ViewStyleBand
        Public Property BorderStyle As UIElementBorderStyle
        Public Property ScrollStyle As ScrollStyle
        Public Property TabNavigation As TabNavigation
        Public Property RowConnectorStyle As RowConnectorStyle
        Public Property AutoFitStyle As AutoFitStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property Appearance As New Appearance
        Public Property CaptionAppearance As New Appearance

        Friend Sub New(ByVal grid As UltraGrid)
            mGrid = grid
            Override.Owner = Me
            Bands = New BandsCollection(Me)
            BandsSerializer = New BandsSerializer(Me)
            Bands.Add(New UltraGridBand("", -1))
        End Sub

        Public ReadOnly Property Grid As UltraGrid
            Get
                Return mGrid
            End Get
        End Property

        Public ReadOnly Property UIElement As UIElement
            Get
                Return New GridUIElement(Grid) With {.Rect = Grid.ClientRectangle}
            End Get
        End Property

        Public Sub ClearGroupByColumns()
            For Each b As UltraGridBand In Bands
                For Each c As UltraGridColumn In b.SortedColumns.GroupByColumns.ToList()
                    b.SortedColumns.Remove(c)
                Next
            Next
        End Sub

        ' Writes band 0's columns (position, width, visibility, caption, sort) as XML.
        Public Sub Save(ByVal stream As Stream, ByVal categories As PropertyCategories)
            ' The categories argument is ignored, and only band 0's column settings go into this
            ' stub's own XML; Infragistics saves the property categories asked for, in its own
            ' layout format.
            Dim doc As New XmlDocument
            Dim root As XmlElement = doc.AppendChild(doc.CreateElement("Layout"))
            For Each c As UltraGridColumn In Bands(0).Columns
                Dim e As XmlElement = root.AppendChild(doc.CreateElement("Column"))
                e.SetAttribute("Key", c.Key)
                e.SetAttribute("Position", c.Header.VisiblePosition.ToString())
                e.SetAttribute("Width", c.Width.ToString())
                e.SetAttribute("Hidden", c.Hidden.ToString())
                e.SetAttribute("Caption", c.Header.Caption)
                e.SetAttribute("Sort", c.SortIndicator.ToString())
                e.SetAttribute("GroupBy", c.IsGroupByColumn.ToString())
            Next
            doc.Save(stream)
        End Sub

        Public Sub Load(ByVal stream As Stream, ByVal categories As PropertyCategories)
            ' Only streams written by Save above can be read here, and categories is again
            ' ignored.
            Dim doc As New XmlDocument
            doc.Load(stream)
            Dim band As UltraGridBand = Bands(0)
            For Each e As XmlElement In doc.DocumentElement.SelectNodes("Column")
                If Not band.Columns.Exists(e.GetAttribute("Key")) Then Continue For
                Dim c As UltraGridColumn = band.Columns(e.GetAttribute("Key"))
                c.Header.VisiblePosition = CInt(e.GetAttribute("Position"))
                c.Width = CInt(e.GetAttribute("Width"))
                c.Hidden = CBool(e.GetAttribute("Hidden"))
                c.Header.Caption = e.GetAttribute("Caption")
                Dim sort As SortIndicator = CType([Enum].Parse(GetType(SortIndicator), e.GetAttribute("Sort")), SortIndicator)
                If sort = SortIndicator.Ascending OrElse sort = SortIndicator.Descending Then
                    band.SortedColumns.Add(c, sort = SortIndicator.Descending, CBool(e.GetAttribute("GroupBy")))
                End If
            Next
        End Sub
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout

        Public Sub New(ByVal layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property ReInitialize As Boolean

        Public Sub New(ByVal row As UltraGridRow, ByVal reInitialize As Boolean)
            Me.Row = row
            Me.ReInitialize = reInitialize
        End Sub
    End Class

    Public Class InitializeGroupByRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridGroupByRow
        ''' <summary>
        ''' ReInitialize is never set here, so it is always False; Infragistics reports True when a
        ''' group row is initialised again.
        ''' </summary>
        Public ReadOnly Property ReInitialize As Boolean

        Public Sub New(ByVal row As UltraGridGroupByRow)
            Me.Row = row
        End Sub
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow

        Public Sub New(ByVal row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Type As Type

        Public Sub New(ByVal type As Type)
            Me.Type = type
        End Sub
    End Class

    Public Class BandEventArgs
        Inherits EventArgs
        Public ReadOnly Property Band As UltraGridBand

        Public Sub New(ByVal band As UltraGridBand)
            Me.Band = band
        End Sub
    End Class

    Public Class LogicalPageLayoutInfo
        Public Property FitWidthToPages As Integer
        Public Property PageHeader As String
    End Class

    Public Class CancelablePrintEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property PrintLayout As UltraGridLayout
        Public ReadOnly Property PrintDocument As PrintDocument
        ''' <summary>
        ''' Changes that handlers make to this page layout, such as PageHeader or FitWidthToPages,
        ''' are never read by CreatePrintDocument; Infragistics applies them to the printout.
        ''' </summary>
        Public ReadOnly Property DefaultLogicalPageLayoutInfo As New LogicalPageLayoutInfo

        Public Sub New(ByVal layout As UltraGridLayout, ByVal document As PrintDocument)
            PrintLayout = layout
            PrintDocument = document
        End Sub
    End Class

    Public Class CancelablePrintPreviewEventArgs
        Inherits CancelablePrintEventArgs

        Public Sub New(ByVal layout As UltraGridLayout, ByVal document As PrintDocument)
            MyBase.New(layout, document)
        End Sub
    End Class

    Public Class UltraGrid
        Inherits DataGridView

        Private ReadOnly mLayout As UltraGridLayout
        Private ReadOnly mRows As RowsCollection
        Private mActiveRow As UltraGridRow
        Private mBinding As Boolean
        Private mInitializing As Boolean
        Public ReadOnly Property Selected As Selected
        Public ReadOnly Property EventManager As New GridEventManager
        Public Property SyncWithCurrencyManager As Boolean = True
        Private mFilterBox As TextBox
        Private mUpdate As Integer
        Private mHeaderPressed As DataGridViewColumn
        Private mHeaderDragged As Boolean
        Private mDragBox As Rectangle

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event InitializeRow As EventHandler(Of InitializeRowEventArgs)
        Public Event InitializeGroupByRow As EventHandler(Of InitializeGroupByRowEventArgs)
        Public Event AfterRowActivate As EventHandler
        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)
        Public Event AfterSortChange As EventHandler(Of BandEventArgs)
        Public Event DoubleClickRow As EventHandler(Of DoubleClickRowEventArgs)
        Public Event InitializePrint As EventHandler(Of CancelablePrintEventArgs)
        Public Event InitializePrintPreview As EventHandler(Of CancelablePrintPreviewEventArgs)

        Public Sub New()
            mLayout = New UltraGridLayout(Me)
            mRows = New RowsCollection(Me)
            Selected = New Selected(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            Me.ReadOnly = True
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            BackgroundColor = Color.White
        End Sub

        ' A grid not yet on a form gets its own binding context, so binding happens at once. A column
        ' added to the band under a field's key is that field's column (no second one is made for it).
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                If BindingContext Is Nothing Then BindingContext = New BindingContext
                Dim table As DataTable = TableOf(value)
                For Each c As DataGridViewColumn In Columns
                    If table IsNot Nothing AndAlso c.DataPropertyName = "" AndAlso table.Columns.Contains(c.Name) Then c.DataPropertyName = c.Name
                Next
                MyBase.DataSource = value
            End Set
        End Property

        ' The data table that a data source (table, view, or data set and member) shows.
        Private Function TableOf(ByVal source As Object) As DataTable
            Dim table As DataTable = If(TypeOf source Is DataView, CType(source, DataView).Table, TryCast(source, DataTable))
            If table Is Nothing AndAlso TypeOf source Is DataSet AndAlso DataMember <> "" Then table = CType(source, DataSet).Tables(DataMember)
            Return table
        End Function

        Public Sub BeginUpdate()
            mUpdate += 1
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If mUpdate > 0 Then mUpdate -= 1 : ResumeLayout()
            Invalidate()
        End Sub

        ' A box over the header's right end whose text keeps only the rows that hold it.
        Friend Sub ShowFilterBox(ByVal show As Boolean)
            If show AndAlso mFilterBox Is Nothing Then
                mFilterBox = New TextBox With {.Width = 160, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
                mFilterBox.Location = New Point(Math.Max(0, ClientSize.Width - mFilterBox.Width - 2), 1)
                AddHandler mFilterBox.TextChanged, Sub() ApplyFilter(mFilterBox.Text)
                Controls.Add(mFilterBox)
            End If
            If mFilterBox IsNot Nothing Then mFilterBox.Visible = show
            If Not show Then ApplyFilter("")
        End Sub

        Friend Sub ApplyFilter(ByVal text As String)
            If mFilterBox IsNot Nothing AndAlso mFilterBox.Text <> text Then mFilterBox.Text = text
            Dim view As DataView = If(TypeOf DataSource Is DataTable, CType(DataSource, DataTable).DefaultView, TryCast(DataSource, DataView))
            If view Is Nothing AndAlso TypeOf DataSource Is DataSet AndAlso DataMember <> "" Then view = CType(DataSource, DataSet).Tables(DataMember).DefaultView
            If view Is Nothing Then Return
            If String.IsNullOrEmpty(text) Then
                view.RowFilter = ""
                Return
            End If
            Dim t As String = text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
            Dim parts As New List(Of String)
            For Each c As DataColumn In view.Table.Columns
                Dim u As UltraGridColumn = If(mLayout.Bands(0).Columns.Exists(c.ColumnName), mLayout.Bands(0).Columns(c.ColumnName), Nothing)
                If u IsNot Nothing AndAlso Not u.Hidden Then parts.Add("CONVERT([" & c.ColumnName.Replace("]", "\]") & "], 'System.String') LIKE '%" & t & "%'")
            Next
            view.RowFilter = If(parts.Count = 0, "", String.Join(" OR ", parts))
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return mLayout
            End Get
        End Property

        Public Shadows ReadOnly Property Rows As RowsCollection
            Get
                Return mRows
            End Get
        End Property

        Friend ReadOnly Property BaseRows As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        Friend Function WrapRow(ByVal r As DataGridViewRow) As UltraGridRow
            Dim u As UltraGridRow = TryCast(r.Tag, UltraGridRow)
            If u Is Nothing Then
                u = New UltraGridRow(Me, r)
                r.Tag = u
            End If
            Return u
        End Function

        Friend Function DataRows() As List(Of UltraGridRow)
            Dim list As New List(Of UltraGridRow)
            For Each r As DataGridViewRow In MyBase.Rows
                If Not r.IsNewRow Then list.Add(WrapRow(r))
            Next
            Return list
        End Function

        ' Group rows of band 0's first group-by column.
        Friend Function GroupByRows() As List(Of UltraGridGroupByRow)
            Dim result As New List(Of UltraGridGroupByRow)
            ' Further group-by columns make no nested levels here, unlike Infragistics, which
            ' groups by each of them in turn.
            Dim col As UltraGridColumn = mLayout.Bands(0).SortedColumns.GroupByColumns.FirstOrDefault()
            If col Is Nothing Then Return result
            For Each grp In DataRows().GroupBy(Function(r) Convert.ToString(r.GetCellValue(col)))
                Dim g As New UltraGridGroupByRow(Me, col, grp.First().GetCellValue(col), grp.ToList())
                If EventManager.IsEnabled(GridEventIds.InitializeGroupByRow) Then RaiseEvent InitializeGroupByRow(Me, New InitializeGroupByRowEventArgs(g))
                result.Add(g)
            Next
            Return result
        End Function

        Friend Sub Rows_RemoveAt(ByVal r As DataGridViewRow)
            If TypeOf r.DataBoundItem Is DataRowView Then
                CType(r.DataBoundItem, DataRowView).Delete()
            Else
                MyBase.Rows.Remove(r)
            End If
        End Sub

        Public Property ActiveRow As UltraGridRow
            Get
                If CurrentRow Is Nothing OrElse CurrentRow.IsNewRow Then Return Nothing
                Return WrapRow(CurrentRow)
            End Get
            Set(ByVal value As UltraGridRow)
                If value Is Nothing OrElse value.GridRow Is Nothing Then
                    CurrentCell = Nothing
                    Return
                End If
                Dim col As DataGridViewColumn = Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
                If col IsNot Nothing AndAlso value.GridRow.Visible Then CurrentCell = value.GridRow.Cells(col.Index)
            End Set
        End Property

        ' Band 0 keeps the bound columns of the new data source; the unbound columns added to it stay
        ' while the source has the same fields (a reload) and go when they differ. A column that goes
        ' takes its sort entry. InitializeLayout then InitializeRow for each row follow.
        Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            If mBinding OrElse e.ListChangedType <> ComponentModel.ListChangedType.Reset Then Return
            mBinding = True
            Try
                Dim band As UltraGridBand = mLayout.Bands(0)
                Dim fields As List(Of String) = Columns.Cast(Of DataGridViewColumn).Select(Function(g) g.DataPropertyName).ToList()
                Dim reload As Boolean = band.Columns.All(Function(c) c.GridColumn Is Nothing OrElse c.GridColumn.DataPropertyName = "" OrElse fields.Contains(c.GridColumn.DataPropertyName))
                For Each c As UltraGridColumn In band.Columns.ToList()
                    If c.GridColumn Is Nothing OrElse (c.GridColumn.DataPropertyName = "" AndAlso Not reload) OrElse Not Columns.Contains(c.GridColumn) Then band.Columns.Remove(c) : band.SortedColumns.Remove(c)
                Next
                For Each gc As DataGridViewColumn In Columns
                    Dim key As String = If(gc.DataPropertyName <> "", gc.DataPropertyName, gc.Name)
                    Dim c As UltraGridColumn = If(band.Columns.Exists(key), band.Columns(key), band.Columns.Add(New UltraGridColumn(key)))
                    c.Attach(gc)
                Next
                ' A field the table maps as hidden makes no grid column; the band keeps it as a hidden column.
                Dim table As DataTable = TableOf(DataSource)
                If table IsNot Nothing Then
                    For Each dc As DataColumn In table.Columns
                        If dc.ColumnMapping = MappingType.Hidden AndAlso Not band.Columns.Exists(dc.ColumnName) Then band.Columns.Add(New UltraGridColumn(dc.ColumnName) With {.Hidden = True, .DataType = dc.DataType})
                    Next
                End If
                ApplyOverride()
                mActiveRow = Nothing
                If EventManager.IsEnabled(GridEventIds.InitializeLayout) Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(mLayout))
                band.ApplySort()
                InitializeRows()
                GroupByRows()
            Finally
                mBinding = False
            End Try
        End Sub

        ' InitializeRow for each row not yet initialised, while the event is on.
        Friend Sub InitializeRows()
            If mInitializing OrElse Not EventManager.IsEnabled(GridEventIds.InitializeRow) Then Return
            mInitializing = True
            Try
                For Each r As UltraGridRow In DataRows().Where(Function(row) Not row.Initialized)
                    r.Initialized = True
                    ' Each row gets InitializeRow only once, with ReInitialize False; Infragistics
                    ' raises it again with ReInitialize True when a row's values change.
                    RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(r, False))
                Next
            Finally
                mInitializing = False
            End Try
        End Sub

        ' Puts the layout's override settings onto the DataGridView.
        Private Sub ApplyOverride()
            Dim o As UltraGridOverride = mLayout.Override
            Me.ReadOnly = o.AllowUpdate = DefaultableBoolean.False
            AllowUserToAddRows = o.AllowAddNew = AllowAddNew.Yes OrElse o.AllowAddNew = AllowAddNew.TemplateOnBottom
            AllowUserToDeleteRows = o.AllowDelete = DefaultableBoolean.True
            AllowUserToOrderColumns = o.AllowColMoving <> AllowColMoving.NotAllowed
            RowHeadersVisible = o.RowSelectors <> DefaultableBoolean.False
            MultiSelect = o.SelectTypeRow <> SelectType.Single AndAlso o.SelectTypeRow <> SelectType.None
            SelectionMode = If(o.CellClickAction = CellClickAction.CellSelect OrElse o.CellClickAction = CellClickAction.Edit, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
            If mLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            If Not mLayout.Appearance.BackColor.IsEmpty Then BackgroundColor = mLayout.Appearance.BackColor
        End Sub

        ' Row, cell and column appearances set by the callers colour the cells.
        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim row As UltraGridRow = WrapRow(MyBase.Rows(e.RowIndex))
            Dim col As UltraGridColumn = TryCast(Columns(e.ColumnIndex).Tag, UltraGridColumn)
            For Each a As Appearance In {mLayout.Override.RowAppearance, row.Appearance, If(col Is Nothing, Nothing, col.CellAppearance), If(col Is Nothing, Nothing, row.Cells(col).Appearance)}
                If a Is Nothing Then Continue For
                If Not a.BackColor.IsEmpty AndAlso a.BackColor <> Color.Transparent Then e.CellStyle.BackColor = a.BackColor
                If Not a.ForeColor.IsEmpty Then e.CellStyle.ForeColor = a.ForeColor
                If a.FontData.Bold = DefaultableBoolean.True Then e.CellStyle.Font = New Font(If(e.CellStyle.Font, Font), FontStyle.Bold)
                Select Case a.TextHAlign
                    Case HAlign.Left : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case HAlign.Center : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case HAlign.Right : e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End Select
            Next
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim row As UltraGridRow = ActiveRow
            If row Is mActiveRow Then Return
            mActiveRow = row
            If row IsNot Nothing AndAlso EventManager.IsEnabled(GridEventIds.AfterRowActivate) Then RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
        End Sub

        ' Disposing clears the DataGridView's selection; the grid raises no events for that.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            EventManager.AllEventsEnabled = False
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            MyBase.OnSelectionChanged(e)
            ' The Type is always UltraGridRow, even in cell selection mode; Infragistics passes
            ' the type of the items whose selection changed.
            If EventManager.IsEnabled(GridEventIds.AfterSelectChange) Then RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs(GetType(UltraGridRow)))
        End Sub

        ' Mono's DataGridView moves no column by the mouse. A header pressed with the left button, dragged
        ' beyond the drag size and let go on another column's header takes that place, unsorted, where
        ' the layout allows column moving.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            mHeaderPressed = If(e.Button = MouseButtons.Left AndAlso hit.Type = DataGridViewHitTestType.ColumnHeader, Columns(hit.ColumnIndex), Nothing)
            mHeaderDragged = False
            mDragBox = New Rectangle(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If mHeaderPressed IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso Not mDragBox.Contains(e.Location) Then mHeaderDragged = True
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            If mHeaderDragged AndAlso AllowUserToOrderColumns Then
                If Columns(e.ColumnIndex) IsNot mHeaderPressed Then CType(mHeaderPressed.Tag, UltraGridColumn).Header.VisiblePosition = Columns(e.ColumnIndex).DisplayIndex
                Return
            End If
            MyBase.OnColumnHeaderMouseClick(e)
        End Sub

        Protected Overrides Sub OnSorted(ByVal e As EventArgs)
            MyBase.OnSorted(e)
            Dim band As UltraGridBand = mLayout.Bands(0)
            If SortedColumn IsNot Nothing AndAlso TypeOf SortedColumn.Tag Is UltraGridColumn Then
                Dim col As UltraGridColumn = CType(SortedColumn.Tag, UltraGridColumn)
                For Each c As UltraGridColumn In band.SortedColumns.Cast(Of UltraGridColumn).ToList()
                    If c IsNot col AndAlso Not c.IsGroupByColumn Then band.SortedColumns.Remove(c)
                Next
                If Not band.SortedColumns.Exists(col.Key) OrElse (col.SortIndicator = SortIndicator.Descending) <> (SortOrder = SortOrder.Descending) Then band.SortedColumns.Add(col, SortOrder = SortOrder.Descending)
            End If
            If EventManager.IsEnabled(GridEventIds.AfterSortChange) Then RaiseEvent AfterSortChange(Me, New BandEventArgs(band))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            If e.RowIndex >= 0 AndAlso EventManager.IsEnabled(GridEventIds.DoubleClickRow) Then RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(WrapRow(MyBase.Rows(e.RowIndex))))
        End Sub

        Public Sub Print(ByVal layout As UltraGridLayout)
            Dim doc As PrintDocument = CreatePrintDocument()
            Dim e As New CancelablePrintEventArgs(layout, doc)
            RaiseEvent InitializePrint(Me, e)
            If Not e.Cancel Then doc.Print()
        End Sub

        Public Sub PrintPreview(ByVal layout As UltraGridLayout)
            Dim doc As PrintDocument = CreatePrintDocument()
            Dim e As New CancelablePrintPreviewEventArgs(layout, doc)
            RaiseEvent InitializePrintPreview(Me, e)
            If e.Cancel Then Return
            Using dlg As New PrintPreviewDialog With {.Document = doc}
                dlg.ShowDialog(Me)
            End Using
        End Sub

        ' Prints the visible columns' headers and cell texts, one line per row.
        Private Function CreatePrintDocument() As PrintDocument
            Dim doc As New PrintDocument With {.DocumentName = Text}
            Dim nextRow As Integer = 0
            AddHandler doc.BeginPrint, Sub() nextRow = 0
            AddHandler doc.PrintPage, Sub(s, pe)
                                          Dim cols = mLayout.Bands(0).Columns.Where(Function(c) Not c.Hidden).OrderBy(Function(c) c.Header.VisiblePosition).ToList()
                                          Dim rows As List(Of UltraGridRow) = DataRows()
                                          Dim y As Single = pe.MarginBounds.Top
                                          Dim w As Single = pe.MarginBounds.Width / Math.Max(1, cols.Count)
                                          Dim lineH As Single = Font.GetHeight(pe.Graphics) + 2
                                          For i As Integer = 0 To cols.Count - 1
                                              pe.Graphics.DrawString(cols(i).Header.Caption, New Font(Font, FontStyle.Bold), Brushes.Black, New RectangleF(pe.MarginBounds.Left + i * w, y, w, lineH))
                                          Next
                                          y += lineH
                                          While nextRow < rows.Count AndAlso y + lineH <= pe.MarginBounds.Bottom
                                              For i As Integer = 0 To cols.Count - 1
                                                  pe.Graphics.DrawString(rows(nextRow).GetCellText(cols(i)), Font, Brushes.Black, New RectangleF(pe.MarginBounds.Left + i * w, y, w, lineH))
                                              Next
                                              y += lineH
                                              nextRow += 1
                                          End While
                                          pe.HasMorePages = nextRow < rows.Count
                                      End Sub
            Return doc
        End Function
    End Class

End Namespace
