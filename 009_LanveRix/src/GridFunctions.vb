Option Strict Off
Option Explicit On
Imports GarraRia
Imports GarraRia.HRGlobalVariables
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.XPath

Module GridFunctions

    Public Const COL_HIDDEN_ATTACHMENT_COUNT As String = "HIDDEN_ATTACH_COUNT"
    Public Const COL_HIDDEN_WORKFLOW As String = "HIDDEN_WF"


    ''' <summary>
    ''' Returns TRUE if this column is a hidden field which ends in one of the 
    ''' following strings:
    ''' SEQ_ID        (ended in .SEQ_ID or equals SEQ_ID)
    ''' NOTE_TEXT     (ended in NOTE_TEXT or equals NOTE_TEXT)
    ''' VARIATION_ID  (ended in VARIATION_ID or equals VARIATION_ID)
    ''' </summary>
    ''' <param name="strField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isHiddenColumn(ByVal strField As String) As Boolean
        ' Names are compared upper-cased and trimmed, so "emp.seq_id " counts as hidden just like
        ' "EMP.SEQ_ID".
        strField = UCase(Trim(strField))

        ' Blank field is not hidden.
        If (strField = String.Empty) Then
            isHiddenColumn = False
            Exit Function
        End If

        ' SEQ_ID column...
        If ((Right(strField, 7) = ".SEQ_ID") Or (strField = "SEQ_ID")) Then
            isHiddenColumn = True
            Exit Function
        End If

        ' NOTE_TEXT column...
        If ((Right(strField, 9) = "NOTE_TEXT") Or (strField = "NOTE_TEXT")) Then
            isHiddenColumn = True
            Exit Function
        End If

        ' VARIATION_ID column...
        If ((Right(strField, 12) = "VARIATION_ID") Or (strField = "VARIATION_ID")) Then
            isHiddenColumn = True
            Exit Function
        End If

        ' No match to a hidden field.  Return false...
        isHiddenColumn = False
    End Function

    ''' <summary>
    ''' Create datatable based on the xml data returned
    ''' </summary>
    ''' <param name="strEntity">Entity report is running against</param>
    ''' <param name="strXML">XML Data</param>
    ''' <returns>Datatable object</returns>
    ''' <remarks></remarks>
    Public Function PopulateDataTable(ByVal strEntity As String, ByRef strXML As String) As DataTable
        'If string empty do nothing
        If strXML = String.Empty Then Exit Function

        'Sorting columns
        Dim sortingColumns As New List(Of String)
        ' Record definition
        Dim columnName As String = String.Empty

        Dim strCaption As String = String.Empty
        Dim sJunk As String = String.Empty
        Dim objReader As XmlTextReader

        'Structure of the columns
        Dim columns As New List(Of ColumnPosition)

        Dim hidden As Boolean = False

        'dictionary containing the field name and field type
        Dim dict As New Dictionary(Of String, String)
        'current type
        Dim currentType As String
        Dim sColPosition As String
        Dim sortType As String

        ' Read the XML
        Dim sReader As New StringReader(strXML)
        objReader = New XmlTextReader(sReader)
        objReader.XmlResolver = Nothing

        'Generated datatable
        Dim dt1 As DataTable = New DataTable()

        'detect whether rows must be checked against the responsible users
        Dim rejectrowsifnovalue As Boolean = False
        ' For PAYORGS and any non-admin user, each row is kept only if its RESP_USER_ID list names
        ' the current user.
        If strEntity = "PAYORGS" AndAlso USER_TYPE() <> UserType.Admin Then
            rejectrowsifnovalue = True
        End If

        'Parse the ADO-XML Response in memory
        While objReader.Read()
            Select Case objReader.NodeType
                ' Process data
                Case XmlNodeType.Element

                    ' An s:datatype element follows the s:AttributeType it belongs to. columnName
                    ' and the last added column therefore still refer to that attribute.
                    If objReader.Name = "s:datatype" Then
                        'get attribute
                        If objReader.HasAttributes Then
                            currentType = String.Empty

                            While objReader.MoveToNextAttribute()
                                If objReader.Name = "dt:type" Then
                                    ' A second s:datatype for the same column name makes
                                    ' Dictionary.Add throw.
                                    dict.Add(columnName, objReader.Value)
                                    currentType = objReader.Value
                                End If
                            End While

                            If (currentType = "date") OrElse (currentType = "dateTime") Then
                                ' The column just added is always the last one, because columns
                                ' are reordered only after the whole XML has been read.
                                dt1.Columns(dt1.Columns.Count - 1).DataType = GetType(Date)
                            ElseIf (currentType = "float") OrElse (currentType = "number") Then
                                ' AGE columns stay Integer. Every other float or number column is
                                ' switched to Decimal on the next line.
                                dt1.Columns(dt1.Columns.Count - 1).DataType = GetType(Integer)
                                If (columnName <> "AGE") AndAlso (Not columnName.EndsWith(".AGE")) Then
                                    dt1.Columns(dt1.Columns.Count - 1).DataType = GetType(Decimal)
                                End If
                            ElseIf currentType = "bit" OrElse currentType = "boolean" Then
                                dt1.Columns(dt1.Columns.Count - 1).DataType = GetType(Boolean)
                            ElseIf (currentType = "int") OrElse (currentType = "integer") Then
                                dt1.Columns(dt1.Columns.Count - 1).DataType = GetType(Integer)
                            End If
                        End If
                    End If

                    'getting column calculation
                    If objReader.Name = "s:AttributeType" Then
                        ' Check if there are attributes
                        If objReader.HasAttributes Then
                            'Reset values
                            columnName = String.Empty
                            strCaption = String.Empty
                            sColPosition = String.Empty
                            sortType = String.Empty
                            hidden = False

                            'read the attributes
                            While objReader.MoveToNextAttribute()

                                ' Record's attributes: Caption, ColumnPosition, ...
                                If objReader.Name = "name" Then
                                    ' name="NOTE_DATE"...
                                    columnName = objReader.Value

                                    ' Hide VARIATION_ID columns
                                    If (columnName = "VARIATION_ID") OrElse (columnName.EndsWith(".VARIATION_ID")) Then
                                        hidden = True
                                    End If

                                ElseIf objReader.Name = "rs:basetable" Then
                                    sJunk = objReader.Value

                                ElseIf objReader.Name = "rs:caption" Then
                                    ' Column's caption...
                                    strCaption = objReader.Value

                                ElseIf objReader.Name = "rs:columnposition" Then
                                    ' Column's position...
                                    sColPosition = objReader.Value

                                ElseIf objReader.Name = "rs:sorting" Then

                                    'Get the sorting attr
                                    sortType = objReader.Value

                                ElseIf objReader.Name = "rs:hidden" AndAlso objReader.Value = "true" Then
                                    'Get the hidden attr
                                    hidden = True
                                End If
                            End While

                            ' Create a column for this column attribute in the returned recordset.
                            dt1.Columns.Add(columnName)
                            dt1.Columns.Item(columnName).Caption = strCaption

                            ' Track the column's position.
                            Dim p As New ColumnPosition

                            'The full columns calculation with index = position -1
                            If Trim(sColPosition) <> String.Empty Then
                                ' Positions in the XML are 1-based and become 0-based here. For
                                ' example, columnposition "3" gives 2. A non-numeric value makes
                                ' CType throw.
                                p.m = CType(sColPosition, Integer) - 1
                            Else
                                'This will make sure that all columns with no position remain or go to the end of the grid
                                p.m = 90000 + columns.Count
                            End If

                            p.ColumnName = columnName
                            columns.Add(p)

                            ' "A" sorts ascending. Any other value except empty or "N" sorts
                            ' descending.
                            If sortType <> String.Empty AndAlso sortType <> "N" Then
                                If sortType = "A" Then
                                    sortingColumns.Add(columnName)
                                Else
                                    sortingColumns.Add(columnName & " DESC")
                                End If
                            End If

                            ' Columns flagged by rs:hidden, by a VARIATION_ID name or by
                            ' isHiddenColumn are mapped as hidden. They are not removed.
                            If hidden OrElse isHiddenColumn(columnName) Then
                                'Set mapping to not show the column
                                dt1.Columns(columnName).ColumnMapping = MappingType.Hidden
                            End If

                        End If
                    End If

                    'getting the data
                    If objReader.Name = "z:row" Then
                        'General attributes
                        Dim sValue As String
                        ' The array is sized when the row is read, so every column must already be
                        ' declared in the schema before the first z:row. Attributes missing from a
                        ' row leave Nothing in their slot.
                        Dim arr(dt1.Columns.Count - 1) As Object
                        Dim colPos As Integer = 0
                        ' Boolean representing whether add the row or not
                        Dim _addRow As Boolean = True

                        While objReader.MoveToNextAttribute()

                            'Get the value
                            sValue = objReader.Value
                            columnName = objReader.Name

                            ' This reset runs for every attribute, so _addRow is always True when
                            ' the responsible-user check below starts.
                            _addRow = True

                            'Verify is not a standard attribute
                            If Not columnName.StartsWith("rs:") Then

                                ' For performance, set the column position so not called later
                                colPos = dt1.Columns(columnName).Ordinal

                                If dict.ContainsKey(columnName) Then
                                    currentType = dict.Item(columnName).ToString()

                                    Select Case currentType
                                        Case "date", "dateTime"
                                            ' The value is converted using the type recorded in
                                            ' dict, not the DataType set on the column.
                                            arr(colPos) = CType(sValue, Date)
                                            Continue While
                                        Case "float", "number", "numeric"
                                            arr(colPos) = CType(sValue, Double)
                                            Continue While
                                        Case "integer", "int"
                                            arr(colPos) = CType(sValue, Integer)
                                            Continue While
                                        Case Else
                                            arr(colPos) = sValue
                                    End Select
                                Else
                                    arr(colPos) = sValue
                                End If
                            End If
                        End While

                        ' Rows are rejected only when a RESP_USER_ID column exists. Without one,
                        ' every row is kept.
                        If rejectrowsifnovalue Then
                            For intI As Integer = 0 To dt1.Columns.Count - 1
                                If dt1.Columns(intI).ColumnName = "RESP_USER_ID" Then
                                    If Not IsRespUser(Convert.ToString(arr(intI))) Then
                                        _addRow = False
                                    End If
                                End If
                            Next intI
                        End If

                        'Add the new row to the datatable
                        If _addRow Then dt1.Rows.Add(arr)

                    End If
            End Select
        End While

        ' Sort the Columns Collection: Column position
        ' When the Datatable is created disregards the column position
        ' Satisfy the column position defined on the admgridd
        If sortingColumns.Count >= 1 Then
            ' Clauses are joined with " ,", for example "NAME ,AGE DESC". Only the default view is
            ' sorted; the row order in the table is unchanged.
            dt1.DefaultView.Sort = String.Join(" ,", sortingColumns.ToArray)
        End If

        ' List.Sort is not stable. Columns that share a configured position may come out in either
        ' order.
        columns.Sort()

        ' Change the column position
        Dim i As Integer
        For i = 0 To columns.Count - 1
            ' Setting ordinals in ascending order places each column at its final index. Columns
            ' without a position come last, in XML order.
            dt1.Columns.Item(columns(i).ColumnName).SetOrdinal(i)
        Next

        ' Dispose the readers
        sReader.Dispose()
        objReader.Close()

        Return dt1

    End Function

    ''' <summary>
    ''' Checks for the current logon user in the responsible user field which as multiple.
    ''' </summary>
    ''' <param name="resp_user_field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsRespUser(ByVal resp_user_field As String) As Boolean
        Dim result As Boolean = False
        ' Matching is exact and case-sensitive with no trimming. For example, with "U1, U2" the
        ' entry " U2" does not match the user U2.
        Dim arrUsers() As String = resp_user_field.Split(","c)
        For intI As Integer = 0 To arrUsers.Length - 1
            If arrUsers(intI) = USER_ID() Then
                result = True
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Internal class used in sorting column positions.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ColumnPosition
        Implements IComparable
        Public ColumnName As String = String.Empty
        Public m As Integer

        ''' <summary>
        ''' Returns -1, 0 or 1, depending on whether this configured position is
        ''' less than, equal to, or greater than the one passed in.
        ''' </summary>
        ''' <param name="posOne"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal posOne As Object) As Integer Implements IComparable.CompareTo
            ' Comparing any object that is not a ColumnPosition makes the cast throw.
            Return m.CompareTo(CType(posOne, ColumnPosition).m)
        End Function
    End Class

    ''' <summary>
    ''' Layout for one grid column taken from the rowset schema. Width is in pixels, Position is as
    ''' configured, and Format is a .NET format string.
    ''' </summary>
    Public Class ColumnSchema
        Public Name As String
        Public Caption As String            ' Creates a label in each header in the grid
        Public Position As Integer
        Public Sorting As Infragistics.Win.UltraWinGrid.SortIndicator
        Public Width As Integer
        Public TextAlign As Infragistics.Win.HAlign
        Public Format As String              ' Display format of the column
        Public Visible As Boolean
        Public Grouping As Boolean

    End Class

    ''' <summary>
    ''' Returns a dictionary collection of the column's schema of the grid's first band.
    ''' Note that if something goes awry, Nothing is returned.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="xmlSchema">Schema part of the rowset XML.</param>
    ''' <param name="optionKeys">Grid options; receives the subtotal columns.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGridSchema(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal xmlSchema As String, ByVal optionKeys As Dictionary(Of String, String)) As Dictionary(Of String, ColumnSchema)
        ' Check parameters.
        If (grid Is Nothing) OrElse (xmlSchema = String.Empty) Then
            Return Nothing
        End If

        ' Holds until this function returns or completes execution:
        Dim gridSchema As New Dictionary(Of String, ColumnSchema)
        Dim subTotalColumns As New List(Of String)

        ' Column level schema definition
        Dim schema As ColumnSchema
        Dim xPath As XPathNavigator, [nameSpace] As String

        ' The rs: attributes (caption, columnposition, hidden, ...) are read with this namespace.
        ' The column's field name is read as the unqualified name attribute.
        [nameSpace] = "urn:schemas-microsoft-com:rowset"
        xPath = HRGlobalFunctions.GetADODBXMLData(xmlSchema, True)

        ' Returning Nothing makes ApplyColumnSchema return False, and PopulateGrid then falls back
        ' to captions generated from the field names.
        If xPath Is Nothing Then Return Nothing

        'query or generic form?
        Dim strQueryType As String = String.Empty
        If Not optionKeys Is Nothing Then
            If optionKeys.ContainsKey("queryType") Then
                strQueryType = optionKeys("queryType")
            End If
        End If

        Dim strEntity As String = String.Empty
        If Not optionKeys Is Nothing Then
            If optionKeys.ContainsKey("entity") Then
                strEntity = optionKeys("entity")
            End If
        End If

        Dim nodes As XPathNodeIterator
        Dim defaultName As String, definedName As String, caption As String, howToRound As String
        Dim position As String, groupBy As String, subTotals As String
        Dim sortedby As Infragistics.Win.UltraWinGrid.SortIndicator

        ' First, get the columns in the recordset and set them up the way we want them...
        Do
            ' Get all the column schema
            If (xPath.Name = "s:AttributeType") Then
                ' New ColumnSchema for this attribute...
                schema = New ColumnSchema
                ' defaultName is the column's name...
                defaultName = xPath.GetAttribute("name", [nameSpace])
                ' Only the first schema entry for a field is used, and only if band 0 already has
                ' a column with that key.
                definedName = xPath.GetAttribute("name", String.Empty)

                ' definedName is the column's field name...
                If (grid.DisplayLayout.Bands(0).Columns.Exists(definedName)) AndAlso (gridSchema.ContainsKey(definedName) = False) Then

                    ' caption is the column's caption...
                    caption = xPath.GetAttribute("caption", [nameSpace])

                    ' position is the column's position...
                    position = xPath.GetAttribute("columnposition", [nameSpace])

                    ' width is the column's width in twips...
                    Dim width As String = xPath.GetAttribute("columnwidth", [nameSpace])

                    ' hidden is TRUE if the column is hidden...
                    Dim hidden As String = xPath.GetAttribute("hidden", [nameSpace])
                    groupBy = xPath.GetAttribute("grouping", [nameSpace])
                    subTotals = xPath.GetAttribute("subtotals", [nameSpace])

                    ' For PNLCAND, a zero-width SEQ_ID is widened to 1500 twips so it can be
                    ' shown. SEQ_ID is visible only for PNLCAND, as set further down.
                    If (definedName = "SEQ_ID") And (strEntity = "PNLCAND") And (width = "0") Then
                        width = "1500"
                    End If

                    nodes = xPath.SelectChildren("datatype", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882")

                    nodes.MoveNext()
                    howToRound = nodes.Current.GetAttribute("type", "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882")

                    ' Populate the new column's schema information...
                    schema.Name = definedName
                    ' The layout writer stores grouping as column index + 1, so "0" or empty means
                    ' the column is not grouped.
                    If (groupBy <> String.Empty) And (groupBy <> "0") Then
                        schema.Grouping = True
                    End If

                    ' Each entry is stored as "FIELD.Caption", for example "SALARY.Salary".
                    If ((subTotals = "S") OrElse (subTotals = "Y")) Then
                        subTotalColumns.Add(definedName & "." & caption)
                    End If

                    ' sortedby holds the column's sort order
                    ' Note that defaults to None when column has no sort order
                    sortedby = Infragistics.Win.UltraWinGrid.SortIndicator.None

                    Dim swappedSortorder As String = xPath.GetAttribute("sorting", [nameSpace])

                    If (swappedSortorder = "A") Then
                        sortedby = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    ElseIf (swappedSortorder = "D") Then
                        sortedby = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
                    End If

                    schema.Sorting = sortedby
                    ' rs:hidden is ignored for query type "U". SEQ_ID is hidden for every entity
                    ' except PNLCAND.
                    schema.Visible = Not ((hidden = "true") And (strQueryType <> "U")) AndAlso Not ((definedName = "SEQ_ID") And (strEntity <> "PNLCAND"))

                    ' Caption priority is rs:caption, then rs:name, then a title built from the
                    ' field name.
                    If caption <> String.Empty Then
                        schema.Caption = caption
                    ElseIf defaultName <> String.Empty Then
                        schema.Caption = defaultName
                    Else
                        schema.Caption = CreateTitleFromField(definedName)
                    End If

                    If (position <> String.Empty) Then
                        schema.Position = CType(position, Integer)
                    End If

                    If (width <> String.Empty) Then
                        ' Twips are converted to pixels. For example, 1500 twips at 15 twips per
                        ' pixel gives 100. The writer multiplies by the same factor, so the width
                        ' round-trips.
                        schema.Width = CType(CType(width, Integer) / VB6.TwipsPerPixelX(), Integer)
                    End If

                    ' The format is chosen from the dt:type of the column's s:datatype child.
                    ' "dateTime" columns ending in _TIME show the time; other dateTime columns
                    ' show a short date.
                    Select Case howToRound
                        Case "dateTime"
                            If definedName.EndsWith("_TIME") Then
                                schema.Format = "HH:mm:ss"
                            Else
                                schema.Format = "d"
                            End If
                        Case "float", "number"
                            schema.TextAlign = Infragistics.Win.HAlign.Right
                            ' AGE columns keep no format. WTE_FACTOR then overrides the two
                            ' decimals with five.
                            If definedName <> "AGE" AndAlso Not definedName.EndsWith(".AGE") Then
                                schema.Format = "0.00"
                            End If
                            If definedName = "WTE_FACTOR" Then
                                schema.Format = "0.00000"
                            End If
                        Case "int"
                            schema.TextAlign = Infragistics.Win.HAlign.Right
                    End Select
                    ' The ContainsKey check above keeps this Add from throwing on a duplicate
                    ' name.
                    gridSchema.Add(schema.Name, schema)
                End If
            End If
        Loop While xPath.MoveToNext()

        ' We are done processing the raw XML schema.  Add/change some values in
        ' various hash tables in the grid object, if appropriate, before returning
        ' the schema.
        If (optionKeys IsNot Nothing) Then
            If (subTotalColumns.Count > 0) Then
                Dim allSubTotalColumns As String = String.Empty
                For Each subTotalColumn In subTotalColumns
                    allSubTotalColumns &= subTotalColumn & "-!-"
                Next
                If (optionKeys.ContainsKey("subTotalColumns") = False) Then
                    optionKeys.Add("subTotalColumns", String.Empty)
                End If
                ' Entries are joined with "-!-" and the trailing separator is removed. For
                ' example, "SALARY.Salary-!-BONUS.Bonus".
                optionKeys.Item("subTotalColumns") = allSubTotalColumns.Substring(0, allSubTotalColumns.Length - "-!-".Length)
            End If
        End If

        Return gridSchema
    End Function

    ''' <summary>
    ''' Populates the provided grid object with the information in the XML file.
    ''' 7/9/2009: Updated to return TRUE if at least one column is visible for logged in user.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="entity"></param>
    ''' <param name="xmlData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PopulateGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal entity As String, ByVal xmlData As String) As Boolean
        ' First parse the XML into a DataTable object and assign to the grid's DataSource
        Dim datatable As DataTable = PopulateDataTable(entity, xmlData)
        ' DataSource is set to Nothing when xmlData is empty, because PopulateDataTable then
        ' returns Nothing.
        grid.DataSource = datatable

        ' Next, update the schema...
        If (datatable IsNot Nothing) Then
            If Not ApplyColumnSchema(grid, xmlData) Then
                SetColumnCaptions(grid)
            End If
        End If

        ' Setup Auto-Preview Column Information...
        With grid.DisplayLayout.Bands(0)
            ' Check to see if NOTE_TEXT column is in the grid...
            .AutoPreviewEnabled = .Columns.Exists("NOTE_TEXT")

            If (.AutoPreviewEnabled) Then
                ' NOTE_TEXT column is in the grid...set it to not be visible...
                .Columns("NOTE_TEXT").Hidden = True
                .AutoPreviewField = "NOTE_TEXT"
                .AutoPreviewMaxLines = 3
                .AutoPreviewIndentation = 15
            End If
        End With

        ' Default the Primary key field - based on entity in XML.
        Dim optionKeys As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))

        If (optionKeys IsNot Nothing) Then
            ' Find the best suitable key from the list...
            Dim definedKey As String = String.Empty

            ' Key priority is SEQ_ID, then CODE_ID, then EMP_ID. If none exists, a primaryKey
            ' already in the options is left as it is.
            If (grid.DisplayLayout.Bands(0).Columns.Exists("SEQ_ID")) Then
                definedKey = "SEQ_ID"
            ElseIf (grid.DisplayLayout.Bands(0).Columns.Exists("CODE_ID")) Then
                definedKey = "CODE_ID"
            ElseIf (grid.DisplayLayout.Bands(0).Columns.Exists("EMP_ID")) Then
                definedKey = "EMP_ID"
            End If

            If (definedKey <> String.Empty) Then
                If (optionKeys.ContainsKey("primaryKey") = False) Then
                    optionKeys.Add("primaryKey", String.Empty)
                End If
                optionKeys.Item("primaryKey") = definedKey
            End If
        End If

        ' return visibility of grid columns in grid.  if columns are hidden false, otherwise true.
        Dim returnValue As Boolean = False
        ' Hidden columns such as NOTE_TEXT do not count. The result is False only when every
        ' band-0 column is hidden.
        Dim oColumnEnum As Infragistics.Win.UltraWinGrid.ColumnEnumerator = _
            grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
        While oColumnEnum.MoveNext()
            If oColumnEnum.Current.Hidden = False Then
                returnValue = True
                Exit While
            End If
        End While

        Return returnValue
    End Function

    Public Function GetGridSchema(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid) As String

        Dim schema As New System.Text.StringBuilder
        Dim optionKeys As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))

        If optionKeys Is Nothing Then Return String.Empty
        ' Options without an "entity" or "queryId" key make the dictionary lookup throw. A numeric
        ' entity gives no layout.
        If IsNumeric(optionKeys("entity")) Then Return String.Empty

        With schema
            ' This schema describes the ADMGRIDD layout rows written below, not the grid's own
            ' data.
            .AppendLine("<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">")
            .AppendLine("<s:Schema id=""RowsetSchema"">")
            .AppendLine("<s:ElementType name=""row"" content=""eltOnly"" rs:updatable=""false"">")
            .AppendLine("<s:AttributeType name=""CODE_ID"" rs:write=""true"" rs:number=""1""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""10"" rs:dbtype=""str"" dt:type=""string""/> </s:AttributeType>")
            .AppendLine("<s:AttributeType name=""ITEM_ID"" rs:write=""true"" rs:number=""2""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""40"" rs:dbtype=""str"" dt:type=""string""/> </s:AttributeType>")
            .AppendLine("<s:AttributeType name=""COLUMN_POSITION"" rs:write=""true"" rs:number=""3""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""4"" dt:type=""int""/> </s:AttributeType>")
            .AppendLine("<s:AttributeType name=""COLUMN_WIDTH"" rs:write=""true"" rs:number=""4""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""8"" dt:type=""float""/> </s:AttributeType>")
            .AppendLine("<s:AttributeType name=""COLUMN_SORTING"" rs:write=""true"" rs:number=""5""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""1"" rs:dbtype=""str"" dt:type=""string""/> </s:AttributeType>")
            .AppendLine("<s:AttributeType name=""COLUMN_GROUPING"" rs:write=""true"" rs:number=""6""> <s:datatype rs:maybenull=""false"" rs:fixedlength=""true"" rs:precision=""0"" dt:maxLength=""4"" dt:type=""int""/> </s:AttributeType>")
            .AppendLine("<s:extends type=""rs:rowbase""/>")
            .AppendLine("</s:ElementType>")
            .AppendLine("</s:Schema>")
            .AppendLine("<rs:data>")

            Dim codeID As String = optionKeys("queryId")
            Dim entity As String = optionKeys("entity")

            Dim cmd As New OleDbCommand("select * from ADMGRIDD where CODE_ID = ? and (INCLUDE_YN = 'Y' and ITEM_ID not like '%NOTE_ID')")
            cmd.Parameters.AddWithValue("@CODE_ID", codeID)

            Dim datatable As DataTable = DBOperations.Select(cmd)

            ' When the query returns no rows, the header built so far is discarded and an empty
            ' string is returned.
            If datatable.Rows.Count <= 0 Then
                Return String.Empty
            Else

                For Each row As System.Data.DataRow In datatable.Rows
                    ' Only the last dotted part of ITEM_ID is looked up in the grid. The saved row
                    ' still carries the full ITEM_ID.
                    Dim columns As String() = row("ITEM_ID").ToString.Split("."c)
                    Dim lastItem As String = columns(columns.Length - 1).Trim
                    If lastItem.EndsWith("_ADD_ID") Then
                        ' Everything after the first underscore is replaced. For example,
                        ' "HOME_ADD_ID" is looked up as "HOME_ADD_1".
                        lastItem = lastItem.Substring(0, lastItem.IndexOf("_"c)) & "_ADD_1"
                    ElseIf lastItem = "ADD_ID" Then
                        lastItem = "ADD_1"
                    End If
                    Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = fncGetColumn(grid, lastItem)
                    If column IsNot Nothing Then
                        Dim col As Integer
                        Dim width As String
                        Dim sort As String
                        Dim group As Integer

                        .Append("<z:row CODE_ID=""" & codeID & """ ITEM_ID=""" & row("ITEM_ID").ToString & """")
                        ' VisiblePosition is 0-based. The reader subtracts 1 again in
                        ' PopulateDataTable.
                        col = column.Header.VisiblePosition + 1        '1 based position because code_id is a columns and the first column
                        .Append(" COLUMN_POSITION=""" & col & """")
                        ' Pixels are written back as twips, which is the reverse of the division
                        ' in the private GetGridSchema.
                        width = column.Width * VB6.TwipsPerPixelX
                        .Append(" COLUMN_WIDTH=""" & width & """")
                        sort = "N"
                        If column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending Then
                            sort = "A"
                        ElseIf column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending Then
                            sort = "D"
                        End If
                        .Append(" COLUMN_SORTING=""" & sort & """")
                        group = 0
                        If column.IsGroupByColumn Then
                            ' Index + 1 is stored so that 0 can mean "not grouped", which is what
                            ' the reader tests for.
                            group = column.Index + 1
                        End If
                        .Append(" COLUMN_GROUPING=""" & group & """")
                        .Append(" />")
                    End If
                Next
                .AppendLine("</rs:data>")
                .AppendLine("</xml>")
            End If

        End With
        Return schema.ToString
    End Function
    Private Function fncGetColumn(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal columnName As String) As Infragistics.Win.UltraWinGrid.UltraGridColumn

        ' A failed lookup leaves column as Nothing, so callers skip unknown items instead of
        ' failing.
        On Error Resume Next

        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = grid.DisplayLayout.Bands(0).Columns(columnName)

        Return column

    End Function

    ''' <summary>
    ''' Refreshes the schema information for each column with the raw schema XML and
    ''' sets the column attributes accordingly.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="xmlData"></param>
    ''' <remarks></remarks>
    Private Function ApplyColumnSchema(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal xmlData As String) As Boolean
        ' assign XMLSchema from passed-in XML data
        Dim gridSchema As Dictionary(Of String, ColumnSchema) = _
                GetGridSchema(grid, System.Text.RegularExpressions.Regex.Replace(xmlData, "<rs:data>.*</rs:data>", String.Empty, System.Text.RegularExpressions.RegexOptions.Singleline), _
                              CType(grid.Tag, Dictionary(Of String, String)))

        ' Return if no schema was passed in
        If (gridSchema Is Nothing) Then Return False

        ' This list is keyed and sorted by configured position. The first visible column to claim
        ' a position wins. Columns without a position share key 0.
        Dim orderedColumns As New System.Collections.Generic.SortedList(Of Integer, String)

        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim oSchema As ColumnSchema
        ' Cycle thru all the columns in the grid for setting the column attributes
        Dim colEnum As Infragistics.Win.UltraWinGrid.ColumnEnumerator = _
            grid.DisplayLayout.Bands(0).Columns.GetEnumerator()

        While colEnum.MoveNext()

            column = colEnum.Current

            ' Check whether there is schema information that exists for 
            ' this column.  If there is...
            If (gridSchema.ContainsKey(column.Key) = True) Then
                oSchema = gridSchema.Item(column.Key)
                With column
                    ' Columns without a schema format get Nothing here, which clears any format
                    ' set earlier.
                    .Format = oSchema.Format
                    ' Width 0 means no width was configured, so the grid's own width is kept.
                    If oSchema.Width > 0 Then
                        .Width = oSchema.Width
                    End If
                    .Header.Caption = oSchema.Caption
                    .SortIndicator = oSchema.Sorting
                    .CellAppearance.TextHAlign = oSchema.TextAlign
                    .Hidden = Not oSchema.Visible
                    If oSchema.Grouping = True Then
                        ' The arguments add the column as an ascending group-by column. ExpandAll
                        ' then opens every group row.
                        grid.DisplayLayout.Bands(0).SortedColumns.Add(grid.DisplayLayout.Bands(0).Columns(oSchema.Name), False, True)
                        grid.Rows.ExpandAll(True)
                    End If
                    If Not orderedColumns.ContainsKey(oSchema.Position) AndAlso oSchema.Visible Then
                        orderedColumns.Add(oSchema.Position, oSchema.Name)
                    End If
                End With
            End If
        End While

        For Each pos In orderedColumns.Keys
            ' Visible positions are applied in ascending order of configured position.
            grid.DisplayLayout.Bands(0).Columns(orderedColumns.Item(pos)).Header.VisiblePosition = pos
        Next

        Return True
    End Function

    ''' <summary>
    ''' Sets the header caption of each column in the grid's first band
    ''' to a title created from the column's key.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <remarks></remarks>
    Private Sub SetColumnCaptions(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim colEnum As Infragistics.Win.UltraWinGrid.ColumnEnumerator = _
        grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
        While colEnum.MoveNext()
            column = colEnum.Current
            With column
                .Header.Caption = CreateTitleFromField(column.Key)
            End With
        End While
    End Sub

    ''' <summary>
    ''' Creates a title from the designated column field or database field.
    ''' </summary>
    ''' <param name="field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateTitleFromField(ByVal field As String) As String
        Dim returnValue As String
        Dim strBufferContainer As System.Text.StringBuilder

        ' For example, "EMP_START_DATE" becomes "Emp Start Date".
        returnValue = field.ToLower().Replace("_", " ")

        strBufferContainer = New System.Text.StringBuilder(returnValue)
        ' An empty field name makes Chars(0) throw here.
        strBufferContainer.Chars(0) = Char.ToUpper(strBufferContainer.Chars(0))


        For i As Integer = 1 To strBufferContainer.Length - 1
            If Char.IsWhiteSpace(strBufferContainer.Chars(i - 1)) Then
                strBufferContainer.Chars(i) = Char.ToUpper(strBufferContainer.Chars(i))
            End If
        Next

        Return strBufferContainer.ToString()
    End Function

    ''' <summary>
    ''' The grid's visible columns of band 0 as CSV: a line of header captions, then one line per
    ''' data row (only the selected rows when selectedRowsOnly), each line ending in a line break.
    ''' </summary>
    Public Function CreateCSVFromGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal selectedRowsOnly As Boolean) As String
        Dim columns As New List(Of Infragistics.Win.UltraWinGrid.UltraGridColumn)
        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = grid.DisplayLayout.Bands(0).GetFirstVisibleCol
        Do While column IsNot Nothing
            columns.Add(column)
            column = column.GetRelatedVisibleColumn(Infragistics.Win.UltraWinGrid.VisibleRelation.Next)
        Loop

        Dim csv As New StringBuilder
        csv.AppendLine(String.Join(",", columns.Select(Function(c) CsvField(c.Header.Caption))))
        Dim rows As IEnumerable = If(selectedRowsOnly, CType(grid.Selected.Rows, IEnumerable), grid.Rows.GetRowEnumerator(Infragistics.Win.UltraWinGrid.GridRowType.DataRow, Nothing, Nothing))
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In rows
            If row.IsGroupByRow Then Continue For
            csv.AppendLine(String.Join(",", columns.Select(Function(c) CsvField(row.GetCellText(c)))))
        Next
        Return csv.ToString()
    End Function

    ''' <summary>Every data row of the grid as CSV, for a query export.</summary>
    Public Function CreateCSVExportFromGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid) As Object
        Return CreateCSVFromGrid(grid, False)
    End Function

    ''' <summary>A CSV field, quoted when it holds a comma, quote or line break.</summary>
    Private Function CsvField(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        If value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
        Return """" & value.Replace("""", """""") & """"
    End Function

End Module
