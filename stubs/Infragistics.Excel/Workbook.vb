' Stand-in for the Infragistics.Excel assembly: a workbook of worksheets of cells, saved as an
' Excel 2003 XML spreadsheet (SpreadsheetML), which Excel opens.
Imports System.IO
Imports System.Xml

Namespace Infragistics.Excel

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        ''' <summary>
        ''' Infragistics writes a binary or Office Open XML workbook according to the workbook's
        ''' format; this stub always writes SpreadsheetML, whatever the file's extension.
        ''' </summary>
        Public Sub Save(ByVal fileName As String)
            Using w As XmlWriter = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
                Const ss As String = "urn:schemas-microsoft-com:office:spreadsheet"
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", ss)
                w.WriteAttributeString("xmlns", "ss", Nothing, ss)
                For Each sheet As Worksheet In Worksheets
                    w.WriteStartElement("Worksheet", ss)
                    w.WriteAttributeString("Name", ss, sheet.Name)
                    w.WriteStartElement("Table", ss)
                    For Each row As List(Of Object) In sheet.Rows
                        w.WriteStartElement("Row", ss)
                        For Each value As Object In row
                            w.WriteStartElement("Cell", ss)
                            w.WriteStartElement("Data", ss)
                            If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso IsNumeric(value) AndAlso Not TypeOf value Is String Then
                                w.WriteAttributeString("Type", ss, "Number")
                                w.WriteString(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                            Else
                                ' A date goes out as text in the current culture here, whereas
                                ' Infragistics keeps a DateTime as an Excel date.
                                w.WriteAttributeString("Type", ss, "String")
                                w.WriteString(If(value Is Nothing OrElse IsDBNull(value), "", value.ToString()))
                            End If
                            w.WriteEndElement()
                            w.WriteEndElement()
                        Next
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Public Property Name As String
        Public ReadOnly Property Rows As New List(Of List(Of Object))

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            While Rows.Count <= row
                Rows.Add(New List(Of Object))
            End While
            While Rows(row).Count <= column
                Rows(row).Add(Nothing)
            End While
            Rows(row)(column) = value
        End Sub
    End Class

End Namespace
