' Stand-in for the VB6 library GPADMBO: helpers shared by its request objects XMLInterface and
' ExternalInterface. A request is a string of tags; the reply is the request with the answer tags
' set in it. Data comes from the local database (appSetting GPADMBO.ConnectionString) through
' Connect and Rows of UpdateData.vb (stubs/GPPNLUO), linked in.
Imports System.Data.Common
Imports System.Globalization
Imports System.Net
Imports System.Security
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace GPADMBO

    Friend Module RequestXml

        ''' <summary>The inner text of the first element tag, as written.</summary>
        Friend Function GetRaw(xml As String, tag As String) As String
            Dim m = Regex.Match(If(xml, ""), "<" & tag & "\s*>(.*?)</" & tag & "\s*>", RegexOptions.Singleline)
            Return If(m.Success, m.Groups(1).Value, "")
        End Function

        ''' <summary>The text of the first element tag, trimmed and unescaped.</summary>
        Friend Function GetTag(xml As String, tag As String) As String
            Return WebUtility.HtmlDecode(GetRaw(xml, tag)).Trim()
        End Function

        ''' <summary>Sets tag in the reply: replaces the element if present, else appends it.</summary>
        Friend Sub SetTag(ByRef xml As String, tag As String, value As String, Optional raw As Boolean = False)
            xml = Regex.Replace(xml, "<" & tag & "\s*>.*?</" & tag & "\s*>", "", RegexOptions.Singleline) &
                  "<" & tag & ">" & If(raw, value, SecurityElement.Escape(If(value, ""))) & "</" & tag & ">"
        End Sub

        ''' <summary>The &lt;item&gt; elements of a repeating section, each as name/value pairs.</summary>
        Friend Function GetItems(xml As String) As List(Of Dictionary(Of String, String))
            Dim items As New List(Of Dictionary(Of String, String))
            For Each item As Match In Regex.Matches(If(xml, ""), "<item>(.*?)</item>", RegexOptions.Singleline)
                items.Add(GetFields(item.Groups(1).Value))
            Next
            Return items
        End Function

        ''' <summary>The flat child elements of a section as name/value pairs.</summary>
        Friend Function GetFields(xml As String) As Dictionary(Of String, String)
            Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each field As Match In Regex.Matches(If(xml, ""), "<(\w+)\s*>([^<]*)</\1\s*>")
                fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value).Trim()
            Next
            Return fields
        End Function

        Friend Function Scalar(sql As String, ParamArray args() As Object) As String
            Using cn = Connect(), cmd = NewCommand(cn, sql, args)
                Dim value = cmd.ExecuteScalar()
                Return If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value, CultureInfo.InvariantCulture))
            End Using
        End Function

        ''' <summary>Runs a statement; returns the rows affected, or the new identity for an insert.</summary>
        Friend Function Execute(sql As String, ParamArray args() As Object) As Long
            Using cn = Connect(), cmd = NewCommand(cn, sql, args)
                Dim count = cmd.ExecuteNonQuery()
                Return If(cmd.LastInsertedId > 0, cmd.LastInsertedId, count)
            End Using
        End Function

        Friend Function FirstRow(sql As String, ParamArray args() As Object) As DataRow
            Dim table = Rows(sql, args)
            Return If(table.Rows.Count > 0, table.Rows(0), Nothing)
        End Function

        Friend Function Text(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is DateTime Then Return CDate(value).ToString("yyyy-MM-dd")
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A row as one tag per column.</summary>
        Friend Function RowTags(row As DataRow) As String
            Dim sb As New StringBuilder()
            If row IsNot Nothing Then
                For Each col As DataColumn In row.Table.Columns
                    sb.Append("<" & col.ColumnName & ">" & SecurityElement.Escape(Text(row(col))) & "</" & col.ColumnName & ">")
                Next
            End If
            Return sb.ToString()
        End Function

        ''' <summary>Rows in the ADO XML rowset form (schema, then z:row elements); empty when there are none.</summary>
        Friend Function AdoXml(table As DataTable, entity As String) As String
            If table.Rows.Count = 0 Then Return ""
            Dim sb As New StringBuilder("<xml xmlns:s='uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882' xmlns:dt='uuid:C2F41010-65B3-11d1-A29F-00AA00C14882' xmlns:rs='urn:schemas-microsoft-com:rowset' xmlns:z='#RowsetSchema'>")
            sb.Append("<s:Schema id='RowsetSchema'><s:ElementType name='row' content='eltOnly'>")
            For Each col As DataColumn In table.Columns
                sb.AppendFormat("<s:AttributeType name='{0}' rs:number='{1}' rs:basetable='{2}' rs:caption='{3}'><s:datatype dt:type='{4}'/></s:AttributeType>",
                                col.ColumnName, col.Ordinal + 1, entity, SecurityElement.Escape(StrConv(col.ColumnName.Replace("_", " "), VbStrConv.ProperCase)), AdoType(col.DataType))
            Next
            sb.Append("</s:ElementType></s:Schema><rs:data>")
            For Each row As DataRow In table.Rows
                sb.Append("<z:row")
                For Each col As DataColumn In table.Columns
                    If Not IsDBNull(row(col)) Then
                        Dim value = If(TypeOf row(col) Is DateTime, CDate(row(col)).ToString("yyyy-MM-ddTHH:mm:ss"), Text(row(col)))
                        sb.Append(" " & col.ColumnName & "=""" & SecurityElement.Escape(value) & """")
                    End If
                Next
                sb.Append("/>")
            Next
            Return sb.Append("</rs:data></xml>").ToString()
        End Function

        Private Function AdoType(type As Type) As String
            If type Is GetType(DateTime) Then Return "dateTime"
            If type Is GetType(Integer) OrElse type Is GetType(Long) OrElse type Is GetType(Short) Then Return "int"
            If type Is GetType(Decimal) OrElse type Is GetType(Double) OrElse type Is GetType(Single) Then Return "number"
            If type Is GetType(Boolean) Then Return "boolean"
            Return "string"
        End Function

        ''' <summary>"code=description;..." from two columns.</summary>
        Friend Function CodeList(table As DataTable) As String
            Return String.Join(";", table.Rows.Cast(Of DataRow).Select(Function(r) Text(r(0)) & "=" & Text(r(1))))
        End Function

        Friend Function HashPassword(password As String) As String
            Return BCrypt.Net.BCrypt.HashPassword(password)
        End Function

        Friend Function PasswordMatches(password As String, hash As String) As Boolean
            Try
                Return password <> "" AndAlso hash <> "" AndAlso BCrypt.Net.BCrypt.Verify(password, hash)
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Module

End Namespace
