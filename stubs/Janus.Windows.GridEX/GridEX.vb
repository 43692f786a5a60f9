' Stand-in for Janus.Windows.GridEX.GridEX (Janus grid control), built on DataGridView: it binds
' the data source, shows the RootTable's columns with their captions, widths, value lists and
' drop-downs, and gives the current row's values to the code that reads them.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Namespace Janus.Windows.GridEX

    Public Class GridEX
        Inherits DataGridView

        Private mDataSource As Object
        Private mDataMember As String = ""
        Private mRootTable As GridEXTable
        Private mRow As Integer = -1
        Private mAllowEdit As InheritableBoolean = InheritableBoolean.Default
        Private mAllowAddNew As InheritableBoolean = InheritableBoolean.Default
        Private mAllowDelete As InheritableBoolean = InheritableBoolean.Default
        Private mGridLines As GridLines = GridLines.Default
        Private mColumnAutoResize As Boolean
        Private mAlternatingColors As Boolean
        Private mSelectionMode As SelectionMode = SelectionMode.SingleSelection
        Private mLayout As GridEXLayout
        Private ReadOnly mDropDowns As New GridEXDropDownCollection()

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            RowHeadersWidth = 24
            BindingContext = New BindingContext()
            mRootTable = New GridEXTable()
            mRootTable.Grid = Me
        End Sub

        ''' <summary>
        ''' VisualStyle is only stored in this stub and does not change how the grid is drawn,
        ''' unlike the real Janus grid, where it selects the grid's look.
        ''' </summary>
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard
        ''' <summary>
        ''' GroupByBoxVisible is only stored here, and this stub never shows a group-by box,
        ''' whatever the value. The real Janus grid shows or hides its group-by area with this
        ''' property.
        ''' </summary>
        Public Property GroupByBoxVisible As Boolean = True
        Public ReadOnly Property EditorsControlStyle As New GridEXEditorsControlStyle()
        Public ReadOnly Property FocusCellFormatStyle As New GridEXFormatStyle(Sub(s) ApplySelectionStyle(s))
        Public ReadOnly Property SelectedInactiveFormatStyle As New GridEXFormatStyle(Nothing)

        Public ReadOnly Property DropDowns As GridEXDropDownCollection
            Get
                Return mDropDowns
            End Get
        End Property

        ''' <summary>The list the grid shows: a DataTable, DataView or DataSet (with DataMember).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                If value IsNot Nothing AndAlso mRootTable.Columns.Count = 0 Then
                    RetrieveStructure()
                Else
                    Bind()
                End If
            End Set
        End Property

        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            mDataMember = If(dataMember, "")
            Me.DataSource = dataSource
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property RootTable As GridEXTable
            Get
                Return mRootTable
            End Get
            Set(value As GridEXTable)
                If value Is Nothing Then value = New GridEXTable()
                mRootTable = value
                value.Grid = Me
                BuildColumns()
            End Set
        End Property

        ''' <summary>Rebuilds RootTable with one column for each field of the data source.</summary>
        Public Sub RetrieveStructure(Optional ByVal retrieveAll As Boolean = False)
            Dim table As New GridEXTable()
            Dim list As Object = SourceList()
            If list IsNot Nothing Then
                For Each p As PropertyDescriptor In ListBindingHelper.GetListItemProperties(list)
                    Dim c As New GridEXColumn(p.Name, If(p.PropertyType Is GetType(Boolean), ColumnType.CheckBox, ColumnType.Text))
                    table.Columns.Add(c)
                Next
            End If
            RootTable = table
        End Sub

        ''' <summary>Drops the columns and the binding, leaving an empty grid.</summary>
        Public Sub ClearStructure()
            mDataSource = Nothing
            RootTable = New GridEXTable()
        End Sub

        ' The list behind DataSource/DataMember.
        Friend Function SourceList() As Object
            If TypeOf mDataSource Is DataSet Then
                Dim ds As DataSet = DirectCast(mDataSource, DataSet)
                If mDataMember <> "" Then Return ds.Tables(mDataMember)
                Return If(ds.Tables.Count > 0, ds.Tables(0), Nothing)
            End If
            Return mDataSource
        End Function

        ' Binds the grid to the source, through a filtered DataView when RootTable has a filter.
        Friend Sub Bind()
            Dim list As Object = SourceList()
            Dim f As GridEXFilterCondition = mRootTable.FilterCondition
            If list IsNot Nothing AndAlso f IsNot Nothing AndAlso f.Column IsNot Nothing Then
                Dim tbl As DataTable = If(TypeOf list Is DataView, DirectCast(list, DataView).Table, TryCast(list, DataTable))
                If tbl IsNot Nothing AndAlso tbl.Columns.Contains(f.Column.DataMember) Then
                    list = New DataView(tbl) With {.RowFilter = f.ToRowFilter(tbl.Columns(f.Column.DataMember))}
                End If
            End If
            If MyBase.DataSource IsNot list Then MyBase.DataSource = list
            mRow = If(RowCount > 0, 0, -1)
        End Sub

        Friend Sub BuildColumns()
            MyBase.Columns.Clear()
            For Each c As GridEXColumn In mRootTable.Columns
                Dim dc As DataGridViewColumn
                If c.ColumnType = ColumnType.CheckBox Then
                    dc = New DataGridViewCheckBoxColumn()
                Else
                    dc = New DataGridViewTextBoxColumn()
                End If
                dc.Name = c.Key
                dc.DataPropertyName = c.DataMember
                dc.SortMode = DataGridViewColumnSortMode.Automatic
                MyBase.Columns.Add(dc)
                c.Attach(dc)
            Next
            Bind()
            ApplyColumnAutoResize()
        End Sub

        Public Property AllowEdit As InheritableBoolean
            Get
                Return mAllowEdit
            End Get
            Set(value As InheritableBoolean)
                mAllowEdit = value
                [ReadOnly] = (value = InheritableBoolean.False)
            End Set
        End Property

        Public Property AllowAddNew As InheritableBoolean
            Get
                Return mAllowAddNew
            End Get
            Set(value As InheritableBoolean)
                mAllowAddNew = value
                AllowUserToAddRows = (value = InheritableBoolean.True)
            End Set
        End Property

        Public Property AllowDelete As InheritableBoolean
            Get
                Return mAllowDelete
            End Get
            Set(value As InheritableBoolean)
                mAllowDelete = value
                AllowUserToDeleteRows = (value = InheritableBoolean.True)
            End Set
        End Property

        Public Property GridLines As GridLines
            Get
                Return mGridLines
            End Get
            Set(value As GridLines)
                mGridLines = value
                Select Case value
                    Case GridLines.None : CellBorderStyle = DataGridViewCellBorderStyle.None
                    Case GridLines.Horizontal : CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                    Case GridLines.Vertical : CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                    Case Else : CellBorderStyle = DataGridViewCellBorderStyle.Single
                End Select
            End Set
        End Property

        ''' <summary>True: the columns share the grid's width.</summary>
        Public Property ColumnAutoResize As Boolean
            Get
                Return mColumnAutoResize
            End Get
            Set(value As Boolean)
                mColumnAutoResize = value
                ApplyColumnAutoResize()
            End Set
        End Property

        Private Sub ApplyColumnAutoResize()
            AutoSizeColumnsMode = If(mColumnAutoResize, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
        End Sub

        Public Property AlternatingColors As Boolean
            Get
                Return mAlternatingColors
            End Get
            Set(value As Boolean)
                mAlternatingColors = value
                AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.AliceBlue, Color.Empty)
            End Set
        End Property

        Public Shadows Property SelectionMode As SelectionMode
            Get
                Return mSelectionMode
            End Get
            Set(value As SelectionMode)
                mSelectionMode = value
                MultiSelect = (value = SelectionMode.MultipleSelection)
            End Set
        End Property

        Private Sub ApplySelectionStyle(s As GridEXFormatStyle)
            If Not s.BackColor.IsEmpty Then DefaultCellStyle.SelectionBackColor = s.BackColor
            If Not s.ForeColor.IsEmpty Then DefaultCellStyle.SelectionForeColor = s.ForeColor
        End Sub

        ''' <summary>Columns and drop-downs as the layout describes them (see GridEXLayout).</summary>
        Public Property DesignTimeLayout As GridEXLayout
            Get
                Return mLayout
            End Get
            Set(value As GridEXLayout)
                mLayout = value
                If value Is Nothing OrElse String.IsNullOrEmpty(value.LayoutString) Then Return
                Dim doc As New XmlDocument()
                doc.LoadXml(value.LayoutString)
                Dim table As New GridEXTable()
                For Each n As XmlElement In doc.SelectNodes("/GridEXLayout/RootTable/Column")
                    table.Columns.Add(New GridEXColumn(n.GetAttribute("Key"), ColumnType.Text))
                Next
                mDropDowns.Clear()
                For Each n As XmlElement In doc.SelectNodes("/GridEXLayout/DropDown")
                    mDropDowns.Add(New GridEXDropDown() With {.Key = n.GetAttribute("Key"), .ValueMember = n.GetAttribute("ValueMember"), .DisplayMember = n.GetAttribute("DisplayMember")})
                Next
                RootTable = table
                ApplyLayout(doc)
            End Set
        End Property

        ' Applies each <Column> element's attributes to the column of the same Key.
        Private Sub ApplyLayout(doc As XmlDocument)
            For Each n As XmlElement In doc.SelectNodes("/GridEXLayout/RootTable/Column")
                Dim c As GridEXColumn = mRootTable.Columns(n.GetAttribute("Key"))
                If c Is Nothing Then Continue For
                If n.HasAttribute("DataMember") Then c.DataMember = n.GetAttribute("DataMember")
                If n.HasAttribute("Caption") Then c.Caption = n.GetAttribute("Caption")
                If n.HasAttribute("Width") Then c.Width = CInt(n.GetAttribute("Width"))
                If n.HasAttribute("Visible") Then c.Visible = CBool(n.GetAttribute("Visible"))
                If n.HasAttribute("Position") AndAlso c.GridColumn IsNot Nothing Then c.GridColumn.DisplayIndex = Math.Min(CInt(n.GetAttribute("Position")), MyBase.Columns.Count - 1)
                If n.HasAttribute("DropDown") Then c.DropDown = mDropDowns(n.GetAttribute("DropDown"))
            Next
        End Sub

        ''' <summary>Writes the columns' captions, widths, visibility and order as a layout.</summary>
        Public Sub SaveLayoutFile(stream As Stream)
            Dim doc As New XmlDocument()
            Dim root As XmlElement = doc.AppendChild(doc.CreateElement("GridEXLayout"))
            Dim t As XmlElement = root.AppendChild(doc.CreateElement("RootTable"))
            For Each c As GridEXColumn In mRootTable.Columns
                Dim n As XmlElement = t.AppendChild(doc.CreateElement("Column"))
                n.SetAttribute("Key", c.Key)
                n.SetAttribute("DataMember", c.DataMember)
                n.SetAttribute("Caption", c.Caption)
                n.SetAttribute("Width", c.Width.ToString())
                n.SetAttribute("Visible", c.Visible.ToString())
                If c.GridColumn IsNot Nothing Then n.SetAttribute("Position", c.GridColumn.DisplayIndex.ToString())
            Next
            doc.Save(stream)
        End Sub

        Public Sub LoadLayoutFile(stream As Stream)
            Dim doc As New XmlDocument()
            doc.Load(stream)
            ApplyLayout(doc)
        End Sub

        ''' <summary>The stand-in shows no group rows, so there is nothing to collapse.</summary>
        Public Sub CollapseGroups()
        End Sub

        ''' <summary>The stand-in shows no group rows, so there is nothing to expand.</summary>
        Public Sub ExpandGroups()
        End Sub

        ''' <summary>Number of data rows (without the new-row line).</summary>
        Public Shadows ReadOnly Property RowCount As Integer
            Get
                Return Rows.Count - If(AllowUserToAddRows AndAlso Rows.Count > 0, 1, 0)
            End Get
        End Property

        ''' <summary>Position of the current row, -1 when there is none.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Row As Integer
            Get
                Return If(mRow < Rows.Count, mRow, -1)
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Rows.Count Then Return
                mRow = value
                Dim first As DataGridViewColumn = MyBase.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
                If first IsNot Nothing Then CurrentCell = Rows(value).Cells(first.Index)
            End Set
        End Property

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If CurrentCell IsNot Nothing Then mRow = CurrentCell.RowIndex
        End Sub

        Public Function GetRow() As GridEXRow
            Return GetRow(Row)
        End Function

        Public Function GetRow(position As Integer) As GridEXRow
            If position < 0 OrElse position >= Rows.Count Then Return Nothing
            Return New GridEXRow(Me, Rows(position))
        End Function

        ''' <summary>Value of a column (index, key or GridEXColumn) in the current row.</summary>
        Public Function GetValue(column As Object) As Object
            Dim r As GridEXRow = GetRow()
            If r Is Nothing Then Return Nothing
            Return r.Cells(column).Value
        End Function

        Public Sub SetValue(column As Object, value As Object)
            Dim r As GridEXRow = GetRow()
            If r IsNot Nothing Then r.Cells(column).Value = value
        End Sub

        Friend Function ColumnOf(column As Object) As GridEXColumn
            If TypeOf column Is GridEXColumn Then Return DirectCast(column, GridEXColumn)
            If TypeOf column Is String Then
                Dim c As GridEXColumn = mRootTable.Columns(CStr(column))
                If c Is Nothing Then Throw New ArgumentException("No column " & CStr(column) & " in the grid.")
                Return c
            End If
            Return mRootTable.Columns(CInt(column))
        End Function

        ''' <summary>The selected rows in order, or the current row when none is selected.</summary>
        Public ReadOnly Property SelectedItems As GridEXSelectedItemCollection
            Get
                Dim items As New GridEXSelectedItemCollection()
                For Each r As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(x) x.Index)
                    If Not r.IsNewRow Then items.Add(New GridEXSelectedItem(r.Index))
                Next
                If items.Count = 0 AndAlso Row >= 0 Then items.Add(New GridEXSelectedItem(Row))
                Return items
            End Get
        End Property

        ''' <summary>Deletes the current row from the grid and from the bound data.</summary>
        Public Sub Delete()
            Dim i As Integer = Row
            If i < 0 Then Return
            Dim drv As DataRowView = TryCast(Rows(i).DataBoundItem, DataRowView)
            If drv IsNot Nothing Then
                drv.Delete()
            ElseIf MyBase.DataSource Is Nothing Then
                Rows.RemoveAt(i)
            End If
        End Sub

        ''' <summary>Reads the rows again from the data source.</summary>
        Public Sub Refetch()
            If MyBase.DataSource IsNot Nothing Then
                DirectCast(BindingContext(MyBase.DataSource), CurrencyManager).Refresh()
            End If
        End Sub

        ' Shows value-list texts and drop-down display values in place of the stored values.
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Return
            Dim c As GridEXColumn = mRootTable.Columns(MyBase.Columns(e.ColumnIndex).Name)
            If c Is Nothing OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
            Dim text As String = Nothing
            If c.ValueList.Count > 0 Then
                Dim item = c.ValueList.FirstOrDefault(Function(v) v.Value IsNot Nothing AndAlso CStr(v.Value) = CStr(e.Value))
                If item IsNot Nothing Then text = item.Text
            ElseIf c.DropDown IsNot Nothing Then
                text = c.DropDown.DisplayText(e.Value)
            End If
            If text IsNot Nothing Then
                e.Value = text
                e.FormattingApplied = True
            End If
        End Sub

        Protected Overrides Sub OnCellToolTipTextNeeded(e As DataGridViewCellToolTipTextNeededEventArgs)
            MyBase.OnCellToolTipTextNeeded(e)
            If e.RowIndex < 0 OrElse Not mRootTable.PreviewRow OrElse mRootTable.PreviewRowMember = "" Then Return
            Dim drv As DataRowView = TryCast(Rows(e.RowIndex).DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso drv.Row.Table.Columns.Contains(mRootTable.PreviewRowMember) Then e.ToolTipText = drv(mRootTable.PreviewRowMember).ToString()
        End Sub

        ' New rows take the columns' default values. Mono's DataGridView raises no DefaultValuesNeeded, and it
        ' calls this again while it adds the row (a second AddNew, which would end the first row empty),
        ' when the row being added is entered again, and when that row is ended (where it would drop the
        ' row from the grid before the next AddNew ends it). So a row is added once and given its defaults,
        ' and an ended row is ended here and the rows shown again from the list.
        Private mAddingRow As Boolean

        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            Dim cm As CurrencyManager = If(MyBase.DataSource Is Nothing, Nothing, BindingContext(MyBase.DataSource))
            Dim drv As DataRowView = If(cm IsNot Nothing AndAlso cm.Position >= 0, TryCast(cm.Current, DataRowView), Nothing)
            If mAddingRow OrElse (drv IsNot Nothing AndAlso drv.IsNew AndAlso e.Row.Index = cm.Position) Then Return
            If drv IsNot Nothing AndAlso drv.IsNew Then
                cm.EndCurrentEdit()
                cm.Refresh()
                Return
            End If
            mAddingRow = True
            MyBase.OnUserAddedRow(e)
            mAddingRow = False
            drv = If(cm IsNot Nothing AndAlso cm.Position >= 0, TryCast(cm.Current, DataRowView), Nothing)
            For Each c As GridEXColumn In mRootTable.Columns
                If c.DefaultValue IsNot Nothing AndAlso drv IsNot Nothing Then drv(c.DataMember) = c.DefaultValue
            Next
        End Sub

        ' Escape on the new row when it is the grid's only row: Mono's CancelEdit drops the row, and with
        ' it its current cell, then moves to the new row from that cell.
        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            Try
                Return MyBase.ProcessDataGridViewKey(e)
            Catch ex As NullReferenceException When e.KeyCode = Keys.Escape AndAlso CurrentCell Is Nothing
                Return True
            End Try
        End Function

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            MyBase.OnDataError(False, e)
        End Sub

    End Class

End Namespace
