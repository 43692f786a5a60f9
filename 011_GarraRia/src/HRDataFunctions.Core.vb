Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Data helpers: every call goes through ADODB on the connection that the environment holds
''' ("" the HR database, "QLS" the student system, "DYNAMICS" the finance database).
''' </summary>
Partial Public Module HRDataFunctions

    Private mdicConnections As New Dictionary(Of String, Connection)
    Private mdicFieldExists As New Dictionary(Of String, Boolean)

#Region "Connections"

    Public Function gfncConnectionString(Optional ByVal strConnection As String = "") As String
        If mobjEnvironment Is Nothing Then Return String.Empty
        Select Case UCase(Trim(strConnection))
            Case "QLS"
                Return String.Empty & mobjEnvironment.ConnectionQLS
            Case "DYNAMICS"
                Return String.Empty & mobjEnvironment.ConnectionDYNAMICS
            Case Else
                Return String.Empty & mobjEnvironment.ConnectionString
        End Select
    End Function

    ''' <summary>The value of one "Key=Value;" part of a connection string, or "".</summary>
    Public Function gfncConnectionPart(ByVal strConnectionString As String, ByVal strKey As String) As String
        For Each strPart As String In Split(strConnectionString, ";")
            Dim intPos As Integer = InStr(strPart, "=")
            If intPos > 0 AndAlso StrComp(Trim(Left(strPart, intPos - 1)), strKey, CompareMethod.Text) = 0 Then
                Return Trim(Mid(strPart, intPos + 1))
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>One open connection is kept per connection string.</summary>
    Public Function gfncOpenConnection(Optional ByVal strConnection As String = "") As Connection
        Dim strConnectionString As String = gfncConnectionString(strConnection)
        Dim cn As Connection = Nothing
        If mdicConnections.TryGetValue(strConnectionString, cn) AndAlso cn.State = ObjectStateEnum.adStateOpen Then Return cn
        cn = New Connection
        cn.Open(strConnectionString)
        mdicConnections(strConnectionString) = cn
        Return cn
    End Function

    ''' <summary>Runs SQL with "?" markers, each taking the next value as a parameter.</summary>
    Public Function gfncExecute(ByVal strSQL As String, ByVal strConnection As String, ByVal ParamArray arrValues() As Object) As Recordset
        Dim cmd As New Command
        cmd.ActiveConnection = gfncOpenConnection(strConnection)
        cmd.CommandText = strSQL
        For Each objValue As Object In arrValues
            If objValue Is Nothing Then objValue = DBNull.Value
            cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(String.Empty & objValue.ToString)), objValue))
        Next
        Return cmd.Execute()
    End Function

#End Region

#Region "Recordsets"

    ''' <summary>Opens a read-only recordset. True when it holds at least one record.</summary>
    Public Function gfncEnquiryRecordSet(ByVal strSQL As String, ByRef rsData As Recordset, Optional ByVal strConnection As String = "") As Boolean
        Try
            rsData = New Recordset
            rsData.CursorLocation = CursorLocationEnum.adUseClient
            rsData.Open(strSQL, gfncOpenConnection(strConnection), CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Return Not rsData.EOF
        Catch ex As Exception
            gsubDebug("gfncEnquiryRecordSet: " & ex.Message & " | " & strSQL)
            Return False
        End Try
    End Function

    ''' <summary>Opens an updatable recordset for maintenance.</summary>
    Public Function rsDataMnt(ByVal strSQL As String, Optional ByVal strConnection As String = "") As Recordset
        Dim rsData As New Recordset
        rsData.CursorLocation = CursorLocationEnum.adUseClient
        rsData.Open(strSQL, gfncOpenConnection(strConnection), CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Return rsData
    End Function

    Public Sub gsubCloseRecordSet(ByRef rsData As Recordset)
        Try
            If rsData IsNot Nothing AndAlso rsData.State = ObjectStateEnum.adStateOpen Then rsData.Close()
        Catch ex As Exception
            gsubDebug("gsubCloseRecordSet: " & ex.Message)
        End Try
        rsData = Nothing
    End Sub

    ''' <summary>Fills a DataSet with one table. True when it holds at least one row.</summary>
    Public Function gfncEnquiryDataSet(ByVal strSQL As String, ByRef dsData As DataSet, Optional ByVal strConnection As String = "") As Boolean
        Dim rsData As Recordset = Nothing
        If dsData Is Nothing Then dsData = New DataSet
        Try
            gfncEnquiryRecordSet(strSQL, rsData, strConnection)
            Dim dtData As DataTable = gfncRecordSetToDataTable(rsData)
            dsData.Tables.Add(dtData)
            Return dtData.Rows.Count > 0
        Catch ex As Exception
            gsubDebug("gfncEnquiryDataSet: " & ex.Message & " | " & strSQL)
            Return False
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>As above, for a command whose "?" markers take its parameters' values in order.</summary>
    Public Function gfncEnquiryDataSet(ByVal cmdData As Common.DbCommand, ByRef dsData As DataSet) As Boolean
        If dsData Is Nothing Then dsData = New DataSet
        Try
            Dim dtData As DataTable = DBOperations.Select(cmdData)
            dsData.Tables.Add(dtData)
            Return dtData.Rows.Count > 0
        Catch ex As Exception
            gsubDebug("gfncEnquiryDataSet: " & ex.Message & " | " & cmdData.CommandText)
            Return False
        End Try
    End Function

    Public Function gfncRecordSetToDataTable(ByVal rsData As Recordset) As DataTable
        Dim dtData As New DataTable("DATASET")
        If rsData Is Nothing Then Return dtData
        For Each fld As Field In rsData.Fields
            dtData.Columns.Add(fld.Name, GetType(Object))
        Next
        Do While Not rsData.EOF
            Dim drData As DataRow = dtData.NewRow
            For Each fld As Field In rsData.Fields
                drData(fld.Name) = If(IsDBNull(fld.Value) OrElse fld.Value Is Nothing, DBNull.Value, fld.Value)
            Next
            dtData.Rows.Add(drData)
            rsData.MoveNext()
        Loop
        Return dtData
    End Function

#End Region

#Region "Values"

    ''' <summary>
    ''' A field's value; Null gives "". A date comes back as text, as its callers compare it with
    ''' "", join it and CDate it: formatted with a date format ("dd/MM/yyyy"), else as CStr gives
    ''' it; a one-letter type code ("S", "N", ...) formats nothing.
    ''' </summary>
    Public Function gfncGetValue(ByVal fld As Field, Optional ByVal strFormat As String = "") As Object
        Dim objValue As Object = fld.Value
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return String.Empty
        If TypeOf objValue Is Date Then
            Return If(Len(strFormat) > 1, Format(CDate(objValue), strFormat), CStr(objValue))
        End If
        Return objValue
    End Function

    Public Sub gsubGetValue(ByVal fld As Field, ByRef strValue As Object, Optional ByVal strFormat As String = "")
        strValue = gfncGetValue(fld, strFormat)
    End Sub

    ''' <summary>
    ''' Writes a value to a field. An empty value is stored as Null; with a format, a date given
    ''' as text in that format is stored as a date.
    ''' </summary>
    Public Sub gsubSetValue(ByVal fld As Field, ByVal objValue As Object, Optional ByVal strFormat As String = "")
        If objValue Is Nothing OrElse IsDBNull(objValue) OrElse (TypeOf objValue Is String AndAlso Trim(objValue) = String.Empty) Then
            fld.Value = DBNull.Value
        ElseIf Len(strFormat) > 1 AndAlso TypeOf objValue Is String Then
            ' A one-letter strFormat is a data type code ("S", "D", "N", "Y"), not a date format.
            Dim dtmValue As Date
            If Date.TryParseExact(Trim(objValue), strFormat, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtmValue) Then
                fld.Value = dtmValue
            Else
                fld.Value = objValue
            End If
        Else
            fld.Value = objValue
        End If
    End Sub

    ''' <summary>The first column of the first record, as text; "" when there is none.</summary>
    Public Function gfncGetDataItemFromSQL(ByRef strSQL As String, Optional ByVal strConnection As String = "", Optional ByVal strDataType As String = "") As String
        Dim rsData As Recordset = Nothing
        Try
            If gfncEnquiryRecordSet(strSQL, rsData, strConnection) Then
                Return String.Empty & gfncGetValue(rsData.Fields(0)).ToString
            End If
            Return String.Empty
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>
    ''' One column of the record whose key field holds strKey, in the current company when the
    ''' table has VARIATION_ID. The key field defaults to EMP_ID on employee tables, else CODE_ID.
    ''' </summary>
    Public Function gfncGetDataItem(ByVal strEntity As String, ByVal strKey As String, ByVal strField As String, Optional ByVal strKeyField As String = "", Optional ByVal strConnection As String = "") As String
        strEntity = UCase(Trim(strEntity))
        strKeyField = UCase(Trim(strKeyField))
        If strKeyField = String.Empty Then strKeyField = fncDefaultKey(strEntity)
        Dim rsData As Recordset = Nothing
        Try
            If gfncFieldExists(strEntity & ".VARIATION_ID", strConnection) Then
                rsData = gfncExecute("select " & strField & " from " & strEntity & " where VARIATION_ID = ? and " & strKeyField & " = ?", strConnection, VARIATION_ID(), Trim(strKey))
            Else
                rsData = gfncExecute("select " & strField & " from " & strEntity & " where " & strKeyField & " = ?", strConnection, Trim(strKey))
            End If
            If rsData.EOF Then Return String.Empty
            Return String.Empty & gfncGetValue(rsData.Fields(0)).ToString
        Catch ex As Exception
            gsubDebug("gfncGetDataItem: " & ex.Message)
            Return String.Empty
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>Runs an insert, update or delete. False when it fails.</summary>
    Public Function gDataUpdate(ByVal strSQL As String, Optional ByVal strConnection As String = "") As Boolean
        Try
            gfncOpenConnection(strConnection).Execute(strSQL)
            Return True
        Catch ex As Exception
            gsubDebug("gDataUpdate: " & ex.Message & " | " & strSQL)
            Return False
        End Try
    End Function

    ''' <summary>"Y" when the query returns a record, else "N".</summary>
    Public Function strDataExists(ByVal strSQL As String, Optional ByVal strConnection As String = "") As String
        Dim rsData As Recordset = Nothing
        Try
            Return If(gfncEnquiryRecordSet(strSQL, rsData, strConnection), "Y", "N")
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>True when the code exists; its DESCRIPTION is handed back.</summary>
    Public Function gfncCodeExists(ByVal strEntity As String, ByVal strCode As String, Optional ByRef strDescription As String = "", Optional ByVal strConnection As String = "") As Boolean
        Dim rsData As Recordset = Nothing
        strDescription = String.Empty
        If Trim(strCode) = String.Empty Then Return False
        Try
            If gfncFieldExists(strEntity & ".VARIATION_ID", strConnection) Then
                rsData = gfncExecute("select * from " & strEntity & " where VARIATION_ID = ? and CODE_ID = ?", strConnection, VARIATION_ID(), Trim(strCode))
            Else
                rsData = gfncExecute("select * from " & strEntity & " where CODE_ID = ?", strConnection, Trim(strCode))
            End If
            If rsData.EOF Then Return False
            If gfncFieldExists(strEntity & ".DESCRIPTION", strConnection) Then strDescription = Trim(gfncGetValue(rsData.Fields("DESCRIPTION")))
            Return True
        Catch ex As Exception
            gsubDebug("gfncCodeExists: " & ex.Message)
            Return False
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>
    ''' The description of a code held in strEntity.strField: the DESCRIPTION in the field's
    ''' lookup table, or the known-as name for an employee id.
    ''' </summary>
    Public Function gfncDescription(ByVal strEntity As String, ByVal strField As String, ByVal strCode As String, Optional ByVal bolDisplayError As Boolean = False, Optional ByVal strConnection As String = "") As String
        Dim strTable As String = UCase(Trim(gfncGetFKTable(strEntity, strField)))
        If strTable = String.Empty AndAlso UCase(Trim(strField)) = "EMP_ID" Then strTable = "PNLEMPMST"
        If strTable = "PNLEMPMST" Then Return KNOWNAS(strCode)
        Dim strDescription As String = String.Empty
        If strTable <> String.Empty AndAlso Not gfncCodeExists(strTable, strCode, strDescription, strConnection) AndAlso bolDisplayError Then gsubError("001")
        Return strDescription
    End Function

    ''' <summary>True when "TABLE.FIELD" can be selected on the connection. Answers are kept.</summary>
    Public Function gfncFieldExists(ByVal strEntityField As String, Optional ByVal strConnection As String = "", Optional ByVal bolRecheck As Boolean = False) As Boolean
        Dim strKey As String = UCase(Trim(strConnection)) & "|" & UCase(Trim(strEntityField))
        Dim bolExists As Boolean
        If Not bolRecheck AndAlso mdicFieldExists.TryGetValue(strKey, bolExists) Then Return bolExists
        Dim arrParts() As String = Split(Trim(strEntityField), ".")
        If arrParts.Length <> 2 Then Return False
        Dim rsData As Recordset = Nothing
        Try
            rsData = New Recordset
            rsData.Open("select " & arrParts(1) & " from " & arrParts(0) & " where 1 = 0", gfncOpenConnection(strConnection), CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            bolExists = True
        Catch ex As Exception
            bolExists = False
        Finally
            gsubCloseRecordSet(rsData)
        End Try
        mdicFieldExists(strKey) = bolExists
        Return bolExists
    End Function

#End Region

#Region "Conversions"

    ''' <summary>"Y", "YES", "TRUE", "T", "1" and -1 (any case) are True.</summary>
    Public Function gfncBoolean(ByVal objValue As Object) As Boolean
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return False
        If TypeOf objValue Is Boolean Then Return objValue
        Select Case UCase(Trim(objValue.ToString))
            Case "Y", "YES", "TRUE", "T", "1", "-1"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>A boolean as the database keeps it: 1 or 0 (read back by gfncDBToBoolean).</summary>
    Public Function gfncBooleanToDB(ByVal bolValue As Boolean) As Integer
        Return If(bolValue, 1, 0)
    End Function

    Public Function gfncCheckBoxToDB(ByVal bolChecked As Boolean) As Integer
        Return gfncBooleanToDB(bolChecked)
    End Function

    Public Function gfncDBToBoolean(ByVal objValue As Object) As Boolean
        Return gfncBoolean(objValue)
    End Function

    Public Function gfncStringBooleanToDB(ByVal strValue As String) As Integer
        Return gfncBooleanToDB(gfncBoolean(strValue))
    End Function

    Public Function gfncDBToStringBoolean(ByVal objValue As Object) As String
        Return If(gfncBoolean(objValue), "Y", "N")
    End Function

    ''' <summary>Turns a boolean text in place into "Y"/"N" (with bolYN False, into "True"/"False").</summary>
    Public Sub gsubStringBoolean(ByRef strValue As String, Optional ByVal bolYN As Boolean = True)
        strValue = If(bolYN, gfncDBToStringBoolean(strValue), CStr(gfncBoolean(strValue)))
    End Sub

    ''' <summary>A date (or date text) as yyyy-MM-dd; "" when it is no date.</summary>
    Public Function gfncDateToDB(ByVal objDate As Object) As String
        If objDate Is Nothing OrElse IsDBNull(objDate) OrElse Not IsDate(objDate) Then Return String.Empty
        Return Format(CDate(objDate), DATE_FORMAT)
    End Function

    ''' <summary>A time (or time text) as HH:mm:ss; "" when it is no time.</summary>
    Public Function gfncTimeToDB(ByVal objTime As Object) As String
        If objTime Is Nothing OrElse IsDBNull(objTime) OrElse Not IsDate(objTime) Then Return String.Empty
        Return Format(CDate(objTime), "HH:mm:ss")
    End Function

    ''' <summary>
    ''' Makes text safe to place between quotes in SQL: quotes doubled; for "N" only the digits,
    ''' sign and decimal point stay.
    ''' </summary>
    Public Function gfncSanitiseSQLInput(ByVal strValue As String, Optional ByVal strDataType As String = "S") As String
        strValue = String.Empty & strValue
        If UCase(strDataType) = "N" Then
            Return New String(strValue.Where(Function(c) Char.IsDigit(c) OrElse c = "."c OrElse c = "-"c).ToArray)
        End If
        Return Replace(strValue, "'", "''")
    End Function

#End Region

    ''' <summary>
    ''' Writes one column of the record whose key holds strKey (key field as gfncGetDataItem),
    ''' in the current company when the table has VARIATION_ID. False when it fails.
    ''' </summary>
    Public Function gfncUpdateDataItem(ByVal strEntity As String, ByVal strKey As String, ByVal strField As String, ByVal objValue As Object, Optional ByVal strKeyField As String = "", Optional ByVal strConnection As String = "") As Boolean
        strEntity = UCase(Trim(strEntity))
        strKeyField = UCase(Trim(strKeyField))
        If strKeyField = String.Empty Then strKeyField = fncDefaultKey(strEntity)
        If objValue Is Nothing OrElse (TypeOf objValue Is String AndAlso Trim(objValue) = String.Empty) Then objValue = DBNull.Value
        Try
            If gfncFieldExists(strEntity & ".VARIATION_ID", strConnection) Then
                gfncExecute("update " & strEntity & " set " & strField & " = ? where VARIATION_ID = ? and " & strKeyField & " = ?", strConnection, objValue, VARIATION_ID(), Trim(strKey))
            Else
                gfncExecute("update " & strEntity & " set " & strField & " = ? where " & strKeyField & " = ?", strConnection, objValue, Trim(strKey))
            End If
            Return True
        Catch ex As Exception
            gsubDebug("gfncUpdateDataItem: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Employee tables (PNLEMP...) are keyed by EMP_ID, every other table by CODE_ID.</summary>
    Private Function fncDefaultKey(ByVal strEntity As String) As String
        Return If(UCase(Trim(strEntity)).StartsWith("PNLEMP"), "EMP_ID", "CODE_ID")
    End Function

    ''' <summary>A disconnected recordset holding the first table of a DataSet.</summary>
    Public Function gfncDataSetToRecordset(ByVal dsData As DataSet) As Recordset
        Dim rsData As New Recordset
        Dim dtData As DataTable = dsData.Tables(0)
        For Each dcData As DataColumn In dtData.Columns
            rsData.Fields.Append(dcData.ColumnName, fncAdoType(dcData.DataType), Math.Max(1, dcData.MaxLength))
        Next
        rsData.Open()
        For Each drData As DataRow In dtData.Rows
            rsData.AddNew()
            For Each dcData As DataColumn In dtData.Columns
                rsData.Fields(dcData.ColumnName).Value = drData(dcData)
            Next
            rsData.Update()
        Next
        If rsData.RecordCount > 0 Then rsData.MoveFirst()
        Return rsData
    End Function

    Private Function fncAdoType(ByVal objType As Type) As DataTypeEnum
        Select Case Type.GetTypeCode(objType)
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte : Return DataTypeEnum.adInteger
            Case TypeCode.Int64 : Return DataTypeEnum.adBigInt
            Case TypeCode.Decimal : Return DataTypeEnum.adDecimal
            Case TypeCode.Double, TypeCode.Single : Return DataTypeEnum.adDouble
            Case TypeCode.DateTime : Return DataTypeEnum.adDBTimeStamp
            Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
        End Select
        Return DataTypeEnum.adVarChar
    End Function

    ''' <summary>
    ''' The rows of a lookup table (all columns) in the current company, filtered by strWhere when
    ''' given, into dsData. True when there are rows.
    ''' </summary>
    Public Function gfncFKSQL(ByVal strTable As String, ByVal strField As String, ByRef dsData As DataSet, Optional ByRef strWhere As String = "", Optional ByVal strConnection As String = "", Optional ByVal objExtra As Object = Nothing, Optional ByVal bolOrdered As Boolean = False) As Boolean
        Dim lstWhere As New List(Of String)
        If gfncFieldExists(strTable & ".VARIATION_ID", strConnection) Then lstWhere.Add("VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'")
        If Trim(strWhere) <> String.Empty Then lstWhere.Add("(" & strWhere & ")")
        Dim strSQL As String = "select * from " & strTable & If(lstWhere.Count > 0, " where " & String.Join(" and ", lstWhere), String.Empty)
        If bolOrdered AndAlso gfncFieldExists(strTable & ".CODE_ID", strConnection) Then strSQL &= " order by CODE_ID"
        Return gfncEnquiryDataSet(strSQL, dsData, strConnection)
    End Function

End Module
