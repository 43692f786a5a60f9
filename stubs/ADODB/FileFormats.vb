' Stand-in for the ADODB COM library: recordsets read from files. Provider=MSPersist opens a
' recordset saved in ADO's XML format (the rowset schema, then z:row elements); the Jet/ACE text
' driver reads "SELECT * FROM file" from the connection's folder, columns F1, F2... when HDR=No.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Microsoft.VisualBasic.FileIO

Namespace ADODB

    Friend Module FileFormats

        Private ReadOnly S As XNamespace = "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"
        Private ReadOnly DT As XNamespace = "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"
        Private ReadOnly RS As XNamespace = "urn:schemas-microsoft-com:rowset"
        Private ReadOnly Z As XNamespace = "#RowsetSchema"

        Friend Sub LoadXml(target As Recordset, path As String)
            Dim doc = XDocument.Load(LocalPath(path))
            Dim names As New List(Of String)
            For Each column In doc.Descendants(S + "AttributeType")
                Dim info = If(column.Element(S + "datatype"), New XElement("none"))
                Dim name = CStr(column.Attribute("name"))
                Dim size = If(CStr(info.Attribute(DT + "maxLength")), "0")
                Dim f As New Field(target, names.Count, If(CStr(column.Attribute(RS + "name")), name),
                                   XmlType(CStr(info.Attribute(DT + "type")), CStr(info.Attribute(RS + "dbtype")), CStr(info.Attribute(RS + "fixedlength")) = "true"),
                                   CInt(Math.Min(Integer.MaxValue, CLng(size))))
                If info.Attribute(RS + "precision") IsNot Nothing Then f.Precision = CByte(CStr(info.Attribute(RS + "precision")))
                If info.Attribute(RS + "scale") IsNot Nothing Then f.NumericScale = CByte(CStr(info.Attribute(RS + "scale")))
                target.AddField(f)
                names.Add(name)
            Next
            For Each row In doc.Descendants(Z + "row").Where(Function(e) e.Parent.Name <> RS + "original")
                Dim values(names.Count - 1) As Object
                For i = 0 To names.Count - 1
                    Dim text = CStr(row.Attribute(names(i)))
                    values(i) = If(text Is Nothing, DBNull.Value, XmlValue(text, target.Fields(i).Type))
                Next
                target.AddRow(values, True)
            Next
        End Sub

        Private Function XmlType(type As String, dbType As String, fixedLength As Boolean) As DataTypeEnum
            Select Case If(type, "string")
                Case "i2" : Return DataTypeEnum.adSmallInt
                Case "int", "i4" : Return DataTypeEnum.adInteger
                Case "i8" : Return DataTypeEnum.adBigInt
                Case "ui1" : Return DataTypeEnum.adUnsignedTinyInt
                Case "boolean" : Return DataTypeEnum.adBoolean
                Case "number" : Return If(dbType = "decimal", DataTypeEnum.adDecimal, DataTypeEnum.adNumeric)
                Case "r8", "float" : Return DataTypeEnum.adDouble
                Case "r4" : Return DataTypeEnum.adSingle
                Case "dateTime" : Return DataTypeEnum.adDBTimeStamp
                Case "date" : Return DataTypeEnum.adDBDate
                Case "uuid" : Return DataTypeEnum.adGUID
                Case "bin.hex" : Return DataTypeEnum.adVarBinary
            End Select
            Return If(fixedLength, DataTypeEnum.adChar, DataTypeEnum.adVarChar)
        End Function

        Private Function XmlValue(text As String, type As DataTypeEnum) As Object
            Dim inv = CultureInfo.InvariantCulture
            Select Case type
                Case DataTypeEnum.adSmallInt : Return Short.Parse(text, inv)
                Case DataTypeEnum.adInteger : Return Integer.Parse(text, inv)
                Case DataTypeEnum.adBigInt : Return Long.Parse(text, inv)
                Case DataTypeEnum.adUnsignedTinyInt : Return Byte.Parse(text, inv)
                Case DataTypeEnum.adBoolean : Return text = "1" OrElse text.Equals("true", StringComparison.OrdinalIgnoreCase)
                Case DataTypeEnum.adNumeric, DataTypeEnum.adDecimal : Return Decimal.Parse(text, NumberStyles.Float, inv)
                Case DataTypeEnum.adDouble : Return Double.Parse(text, inv)
                Case DataTypeEnum.adSingle : Return Single.Parse(text, inv)
                Case DataTypeEnum.adDBTimeStamp, DataTypeEnum.adDBDate : Return DateTime.Parse(text, inv)
                Case DataTypeEnum.adGUID : Return New Guid(text)
                Case DataTypeEnum.adVarBinary
                    Return Enumerable.Range(0, text.Length \ 2).Select(Function(i) Convert.ToByte(text.Substring(i * 2, 2), 16)).ToArray()
            End Select
            Return text
        End Function

        Friend Sub LoadText(target As Recordset, folder As String, sql As String, header As Boolean)
            ' Only the name after FROM is used, so any column list, WHERE or ORDER BY in the query
            ' is ignored here, unlike the Jet/ACE text driver, which applies them.
            Dim file = Regex.Match(sql, "\bFROM\s+(\[[^\]]+\]|\S+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim("["c, "]"c)
            Dim lines As New List(Of String())
            Using parser As New TextFieldParser(LocalPath(IO.Path.Combine(folder, file)))
                ' Fields are always split on commas in this stub, whereas the Jet/ACE driver can
                ' take another delimiter from a schema.ini file.
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                While Not parser.EndOfData
                    lines.Add(parser.ReadFields())
                End While
            End Using
            Dim width = If(lines.Count = 0, 0, lines.Max(Function(l) l.Length))
            For i = 0 To width - 1
                Dim name = If(header AndAlso i < lines(0).Length, lines(0)(i), "F" & (i + 1))
                ' Every column is text of size 255 here, whereas the Jet/ACE driver guesses
                ' numbers and dates from the rows it scans.
                target.AddField(New Field(target, i, name, DataTypeEnum.adVarChar, 255))
            Next
            For Each line In lines.Skip(If(header, 1, 0))
                target.AddRow(Enumerable.Range(0, width).Select(Function(i) If(i < line.Length AndAlso line(i) <> "", CObj(line(i)), DBNull.Value)).ToArray(), True)
            Next
        End Sub

        ' A Windows path as the code writes it, on this machine's file system.
        Private Function LocalPath(path As String) As String
            Return If(IO.Path.DirectorySeparatorChar = "/"c, path.Replace("\"c, "/"c), path)
        End Function

    End Module

End Namespace
