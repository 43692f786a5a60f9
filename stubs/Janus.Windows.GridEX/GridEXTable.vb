' Stand-in for Janus.Windows.GridEX (Janus grid control): the table, its columns, value lists
' and filter condition, pushed onto the DataGridView columns of the owning grid.
Imports System.Collections.ObjectModel

Namespace Janus.Windows.GridEX

    Public Class GridEXTable
        Private mFilter As GridEXFilterCondition

        Public Sub New()
            Columns = New GridEXColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridEXColumnCollection
        Friend Property Grid As GridEX

        ''' <summary>Only rows meeting the condition are shown.</summary>
        Public Property FilterCondition As GridEXFilterCondition
            Get
                Return mFilter
            End Get
            Set(value As GridEXFilterCondition)
                mFilter = value
                If Grid IsNot Nothing Then Grid.Bind()
            End Set
        End Property

        ''' <summary>With PreviewRow, each row's PreviewRowMember text shows as its tool tip.</summary>
        Public Property PreviewRow As Boolean
        ''' <summary>
        ''' Unlike Janus, which shows the PreviewRowMember text in a preview area beneath each
        ''' record, this stub offers it only as a tool tip.
        ''' </summary>
        Public Property PreviewRowMember As String = ""
        Public Property PreviewRowLines As Integer
        Public Property PreviewRowLeftMargin As Integer

        Friend Sub ColumnsChanged()
            If Grid IsNot Nothing AndAlso Grid.RootTable Is Me Then Grid.BuildColumns()
        End Sub
    End Class

    Public Class GridEXColumnCollection
        Inherits Infragistics.Shared.NotifyingCollection(Of GridEXColumn)

        Private ReadOnly mTable As GridEXTable

        Friend Sub New(table As GridEXTable)
            mTable = table
        End Sub

        ''' <summary>The column with this key (any case), or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(key As String) As GridEXColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Overloads Function Add(key As String, columnType As ColumnType) As GridEXColumn
            Dim c As New GridEXColumn(key, columnType)
            Add(c)
            Return c
        End Function

        Protected Overrides Sub OnItemSet(item As GridEXColumn)
            item.Table = mTable
        End Sub

        Protected Overrides Sub OnChanged()
            mTable.ColumnsChanged()
        End Sub
    End Class

    Public Class GridEXColumn
        Private mCaption As String
        Private mWidth As Integer = 100
        Private mVisible As Boolean = True
        Private mEditType As EditType = EditType.Default
        Private mHeaderAlignment As TextAlignment = TextAlignment.Empty
        Private mTextAlignment As TextAlignment = TextAlignment.Empty
        Private mFormatString As String = ""
        Private mColumn As DataGridViewColumn

        Public Sub New()
            Me.New("", ColumnType.Text)
        End Sub

        Public Sub New(key As String, columnType As ColumnType)
            Me.Key = key
            DataMember = key
            mCaption = key
            Me.ColumnType = columnType
        End Sub

        Public Property Key As String
        Public Property DataMember As String
        Public Property ColumnType As ColumnType
        Public Property DefaultValue As Object
        Public Property HasValueList As Boolean
        Public ReadOnly Property ValueList As New GridEXValueListItemCollection()
        Public Property DropDown As GridEXDropDown
        Friend Property Table As GridEXTable

        Friend ReadOnly Property GridColumn As DataGridViewColumn
            Get
                Return mColumn
            End Get
        End Property

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                If mColumn IsNot Nothing Then mColumn.HeaderText = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return If(mColumn IsNot Nothing, mColumn.Width, mWidth)
            End Get
            Set(value As Integer)
                mWidth = value
                If mColumn IsNot Nothing Then
                    If mColumn.InheritedAutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then mColumn.FillWeight = Math.Max(1, value)
                    mColumn.Width = Math.Max(mColumn.MinimumWidth, value)
                End If
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If mColumn IsNot Nothing Then mColumn.Visible = value
            End Set
        End Property

        Public Property EditType As EditType
            Get
                Return mEditType
            End Get
            Set(value As EditType)
                mEditType = value
                If mColumn IsNot Nothing Then mColumn.ReadOnly = (value = EditType.NoEdit)
            End Set
        End Property

        Public Property HeaderAlignment As TextAlignment
            Get
                Return mHeaderAlignment
            End Get
            Set(value As TextAlignment)
                mHeaderAlignment = value
                If mColumn IsNot Nothing Then mColumn.HeaderCell.Style.Alignment = ToAlignment(value)
            End Set
        End Property

        Public Property TextAlignment As TextAlignment
            Get
                Return mTextAlignment
            End Get
            Set(value As TextAlignment)
                mTextAlignment = value
                If mColumn IsNot Nothing Then mColumn.DefaultCellStyle.Alignment = ToAlignment(value)
            End Set
        End Property

        ''' <summary>.NET format string the values show in, e.g. "HH:mm".</summary>
        Public Property FormatString As String
            Get
                Return mFormatString
            End Get
            Set(value As String)
                mFormatString = value
                If mColumn IsNot Nothing Then mColumn.DefaultCellStyle.Format = value
            End Set
        End Property

        ''' <summary>Widens or narrows the column to fit its header and values.</summary>
        Public Sub AutoSize()
            If mColumn IsNot Nothing Then mColumn.DataGridView.AutoResizeColumn(mColumn.Index, DataGridViewAutoSizeColumnMode.AllCells)
        End Sub

        Private Shared Function ToAlignment(value As TextAlignment) As DataGridViewContentAlignment
            Select Case value
                Case TextAlignment.Near : Return DataGridViewContentAlignment.MiddleLeft
                Case TextAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case TextAlignment.Far : Return DataGridViewContentAlignment.MiddleRight
                Case Else : Return DataGridViewContentAlignment.NotSet
            End Select
        End Function

        ' Called by the grid when it makes the DataGridView column for this column.
        Friend Sub Attach(column As DataGridViewColumn)
            mColumn = column
            Caption = mCaption
            Visible = mVisible
            EditType = mEditType
            HeaderAlignment = mHeaderAlignment
            TextAlignment = mTextAlignment
            FormatString = mFormatString
            If mWidth <> 100 Then Width = mWidth
        End Sub
    End Class

    Public Class GridEXValueListItem
        Public Sub New()
        End Sub

        Public Sub New(value As Object, text As String)
            Me.Value = value
            Me.Text = text
        End Sub

        Public Property Value As Object
        Public Property Text As String
    End Class

    Public Class GridEXValueListItemCollection
        Inherits Collection(Of GridEXValueListItem)
    End Class

    Public Class GridEXFilterCondition
        Public Sub New()
        End Sub

        Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object)
            Me.Column = column
            Me.ConditionOperator = conditionOperator
            Me.Value1 = value1
        End Sub

        Public Property Column As GridEXColumn
        Public Property ConditionOperator As ConditionOperator
        Public Property Value1 As Object

        ' The condition as a DataView row filter on the given data column.
        Friend Function ToRowFilter(dataColumn As DataColumn) As String
            Dim v As String
            If dataColumn.DataType Is GetType(String) OrElse dataColumn.DataType Is GetType(Date) Then
                v = "'" & CStr(Value1).Replace("'", "''") & "'"
            Else
                v = Convert.ToString(Value1, Globalization.CultureInfo.InvariantCulture)
            End If
            ' Only NotEqual becomes "<>". Every other operator, a greater-than or contains
            ' condition for instance, is turned into "=" here, whereas the Janus grid filters by
            ' the operator the condition names.
            Return "[" & dataColumn.ColumnName & "] " & If(ConditionOperator = ConditionOperator.NotEqual, "<>", "=") & " " & v
        End Function
    End Class

    ''' <summary>
    ''' A grid layout. LayoutString (and the files of SaveLayoutFile/LoadLayoutFile) is XML of the
    ''' stand-in's own form:
    ''' &lt;GridEXLayout&gt;&lt;RootTable&gt;&lt;Column Key="" DataMember="" Caption="" Width="" Visible="" Position="" DropDown=""/&gt;...&lt;/RootTable&gt;
    ''' &lt;DropDown Key="" ValueMember="" DisplayMember=""/&gt;...&lt;/GridEXLayout&gt;
    ''' </summary>
    Public Class GridEXLayout
        Public Property LayoutString As String
    End Class

    Public Class GridEXRow
        Private ReadOnly mGrid As GridEX
        Private ReadOnly mRow As DataGridViewRow

        Friend Sub New(grid As GridEX, row As DataGridViewRow)
            mGrid = grid
            mRow = row
        End Sub

        Public ReadOnly Property Position As Integer
            Get
                Return mRow.Index
            End Get
        End Property

        Public ReadOnly Property RowType As RowType
            Get
                Return If(mRow.IsNewRow, RowType.NewRecord, RowType.Record)
            End Get
        End Property

        ''' <summary>The cell of a column given by index, key or GridEXColumn.</summary>
        Public ReadOnly Property Cells(column As Object) As GridEXCell
            Get
                Return New GridEXCell(mRow, mGrid.ColumnOf(column))
            End Get
        End Property
    End Class

    Public Class GridEXCell
        Private ReadOnly mRow As DataGridViewRow
        Private ReadOnly mColumn As GridEXColumn

        Friend Sub New(row As DataGridViewRow, column As GridEXColumn)
            mRow = row
            mColumn = column
        End Sub

        ''' <summary>The stored value (from the bound row when there is one).</summary>
        Public Property Value As Object
            Get
                Dim drv As DataRowView = TryCast(mRow.DataBoundItem, DataRowView)
                If drv IsNot Nothing AndAlso drv.Row.Table.Columns.Contains(mColumn.DataMember) Then Return drv(mColumn.DataMember)
                Return mRow.Cells(mColumn.GridColumn.Index).Value
            End Get
            Set(value As Object)
                Dim drv As DataRowView = TryCast(mRow.DataBoundItem, DataRowView)
                If drv IsNot Nothing AndAlso drv.Row.Table.Columns.Contains(mColumn.DataMember) Then
                    drv(mColumn.DataMember) = value
                    drv.EndEdit()
                    mRow.DataGridView.InvalidateRow(mRow.Index)
                Else
                    mRow.Cells(mColumn.GridColumn.Index).Value = value
                End If
            End Set
        End Property
    End Class

    Public Class GridEXSelectedItem
        Friend Sub New(position As Integer)
            Me.Position = position
        End Sub

        Public ReadOnly Property Position As Integer
        Public ReadOnly Property RowType As RowType = RowType.Record
    End Class

    Public Class GridEXSelectedItemCollection
        Inherits Collection(Of GridEXSelectedItem)
    End Class

    Public Class GridEXFormatStyle
        Private ReadOnly mChanged As Action(Of GridEXFormatStyle)
        Private mBackColor As Color
        Private mForeColor As Color

        Friend Sub New(changed As Action(Of GridEXFormatStyle))
            mChanged = changed
        End Sub

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                If mChanged IsNot Nothing Then mChanged(Me)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
                If mChanged IsNot Nothing Then mChanged(Me)
            End Set
        End Property
    End Class

    Public Class GridEXEditorsControlStyle
        Public Property ButtonAppearance As ButtonAppearance = ButtonAppearance.Regular
    End Class

    ''' <summary>A drop-down list a column looks its display text up in.</summary>
    Public Class GridEXDropDown
        Inherits GridEX

        Public Property Key As String = ""
        Public Property ValueMember As String = ""
        Public Property DisplayMember As String = ""

        ' The DisplayMember value of the row whose ValueMember equals value, or Nothing.
        Friend Function DisplayText(value As Object) As String
            Dim t As DataTable = TryCast(SourceList(), DataTable)
            If t Is Nothing AndAlso TypeOf SourceList() Is DataView Then t = DirectCast(SourceList(), DataView).Table
            If t Is Nothing OrElse Not t.Columns.Contains(ValueMember) OrElse Not t.Columns.Contains(DisplayMember) Then Return Nothing
            For Each r As DataRow In t.Rows
                If r.RowState <> DataRowState.Deleted AndAlso CStr(r(ValueMember).ToString()) = value.ToString() Then Return r(DisplayMember).ToString()
            Next
            Return Nothing
        End Function
    End Class

    Public Class GridEXDropDownCollection
        Inherits Collection(Of GridEXDropDown)

        Default Public Overloads ReadOnly Property Item(key As String) As GridEXDropDown
            Get
                Return Me.FirstOrDefault(Function(d) d.Key = key)
            End Get
        End Property
    End Class

End Namespace
