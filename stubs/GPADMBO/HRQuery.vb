' Stand-in for the VB6 business class GPADMBO.HRQuery (entity HRQUERY: gfncGetBusClassName gives
' HRQuery in ADM): the desktop's "Duplicate Query" exports a saved query (ADMGRIDH and its ADMGRIDD
' columns) into the request and imports it back as a new query of the signed-in user.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace GPADMBO

    <ComVisible(True), ProgId("GPADMBO.HRQuery")>
    Public Class HRQuery

        Private mEnvironment As Object

        Public Function OpenObject(environment As Object) As Boolean
            mEnvironment = environment
            Return environment IsNot Nothing
        End Function

        ''' <summary>Adds the query CODE_ID to the request: its header as tags, its columns as &lt;item&gt;s in ITEMS.</summary>
        Public Function ExportQuery(ByRef xml As String) As Boolean
            Dim header = FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "CODE_ID"))
            If header Is Nothing Then Return False
            Dim items As New StringBuilder()
            For Each r As DataRow In Rows("SELECT * FROM ADMGRIDD WHERE CODE_ID = @Q AND USER_ID = @U", "@Q", header("CODE_ID"), "@U", header("USER_ID")).Rows
                items.Append("<item>" & RowTags(r) & "</item>")
            Next
            For Each col As DataColumn In header.Table.Columns
                If col.ColumnName <> "CODE_ID" Then SetTag(xml, col.ColumnName, Text(header(col)))
            Next
            SetTag(xml, "ITEMS", items.ToString(), True)
            Return True
        End Function

        ''' <summary>Saves the exported query under a new id (ADM GRID_ID counter) for the user; NEW_QUERY_ID gives it back.</summary>
        Public Function ImportQuery(ByRef xml As String) As Boolean
            If GetTag(xml, "ENTITY_ID") = "" Then Return False
            Dim userId = UCase(Trim(CStr(mEnvironment.UserCode)))
            Dim queryId As String
            Do
                queryId = NextGridId(UCase(Trim(CStr(mEnvironment.CompanyCode))))
            Loop While Scalar("SELECT CODE_ID FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", queryId) <> ""
            Dim header = GetFields(xml.Replace(GetRaw(xml, "ITEMS"), ""))
            header("CODE_ID") = queryId : header("USER_ID") = userId
            Insert("ADMGRIDH", header)
            For Each item In GetItems(GetRaw(xml, "ITEMS"))
                item("CODE_ID") = queryId : item("USER_ID") = userId
                Insert("ADMGRIDD", item)
            Next
            SetTag(xml, "NEW_QUERY_ID", queryId)
            Return True
        End Function

        ''' <summary>Inserts the values whose names are columns of the table (blank as NULL).</summary>
        Private Shared Sub Insert(table As String, values As Dictionary(Of String, String))
            Dim columns = Rows("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @T", "@T", table).
                Rows.Cast(Of DataRow).Select(Function(r) UCase(Text(r(0)))).ToList()
            Dim names = values.Keys.Where(Function(k) columns.Contains(UCase(k))).ToList()
            Dim args As New List(Of Object)
            For i = 0 To names.Count - 1
                args.Add("@P" & i) : args.Add(If(values(names(i)) = "", Nothing, values(names(i))))
            Next
            Execute("INSERT INTO " & table & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(n, i) "@P" & i)) & ")", args.ToArray())
        End Sub

        ''' <summary>The next number of the company's ADM GRID_ID counter (ADMCNTRL), as the core's strNextSeq draws it.</summary>
        Private Shared Function NextGridId(company As String) As String
            Const Where As String = " WHERE CONTROL_TYPE = 'P' AND VARIATION_ID = @V AND LANGUAGE_ID = 'UK' AND MODULE_ID = 'ADM' AND PARAM_ID = 'GRID_ID'"
            Dim current = Scalar("SELECT PARAM_VALUE FROM ADMCNTRL" & Where, "@V", company)
            Dim nextId = CStr(CLng(Val(current)) + 1)
            If Execute("UPDATE ADMCNTRL SET PARAM_VALUE = @N" & Where, "@N", nextId, "@V", company) = 0 Then
                Execute("INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_VALUE) VALUES ('P', @V, 'UK', 'ADM', 'GRID_ID', 'GRID_ID', 0, @N)", "@N", nextId, "@V", company)
            End If
            Return nextId
        End Function

    End Class

End Namespace
