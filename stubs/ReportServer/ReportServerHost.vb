' Stand-in for an SSRS report server (not the real product). It answers, on 127.0.0.1, the SOAP
' ListChildren of ReportService2005.asmx and ReportService2010.asmx with the folders and reports of
' its catalog file (one report path a line), and URL access (GET <server>?<report path>&rs:Format=..
' &<parameters>) with a one-page document of the requested format naming the report and the
' parameter values it was given. An unknown path answers the server's rsItemNotFound error.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

''' <summary>
''' Unlike a real report server, this stub asks for no credentials and runs no report definition or
''' data. It never checks parameters: URL access echoes whatever names and values it was sent, where
''' SSRS rejects a parameter the report does not define or a required one left unset.
''' </summary>
Public Class ReportServerHost
    Inherits LocalServer

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    Private ReadOnly reports As List(Of String)

    Public Sub New(ByVal catalogFile As String, ByVal port As Integer)
        MyBase.New(port)
        reports = File.ReadAllLines(catalogFile).Select(Function(l) l.Trim()).Where(Function(l) l.StartsWith("/")).ToList()
    End Sub

    Protected Overrides Sub Handle(ByVal ctx As HttpListenerContext)
        If ctx.Request.HttpMethod = "POST" Then ListChildren(ctx) Else Render(ctx)
    End Sub

    Protected Overrides Sub Failed(ByVal ctx As HttpListenerContext, ByVal ex As Exception)
        ErrorPage(ctx, 500, ex.Message)
    End Sub

    Private Shared Sub ErrorPage(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal message As String)
        Dim page As New XElement("html", New XElement("head", New XElement("title", "SQL Server Reporting Services")),
            New XElement("body", New XElement("h1", "Reporting Services Error"), New XElement("ul", New XElement("li", message))))
        Reply(ctx, status, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(page.ToString()))
    End Sub

    Private Shared Function NotFound(ByVal path As String) As String
        Return "The item '" & path & "' cannot be found. (rsItemNotFound)"
    End Function

    ''' <summary>Every folder above a report: "/A/B/R.rdl" gives "/A" and "/A/B".</summary>
    Private Function Folders() As List(Of String)
        Dim found As New List(Of String)
        For Each report As String In reports
            Dim at As Integer = report.IndexOf("/"c, 1)
            While at > 0
                If Not found.Contains(report.Substring(0, at)) Then found.Add(report.Substring(0, at))
                at = report.IndexOf("/"c, at + 1)
            End While
        Next
        Return found
    End Function

    ''' <summary>ListChildren of either service version: the request names the item as Item (2005) or ItemPath (2010).</summary>
    Private Sub ListChildren(ByVal ctx As HttpListenerContext)
        Dim op As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
        Dim ns As XNamespace = op.Name.Namespace
        Dim folder As String = op.Elements().First().Value.TrimEnd("/"c)
        Dim recursive As Boolean = op.Elements().ElementAt(1).Value.ToLower() = "true"
        Dim typeField As String = If(op.Element(ns + "ItemPath") IsNot Nothing, "TypeName", "Type")
        Dim body As XElement
        If folder <> "" AndAlso Not Folders().Contains(folder, StringComparer.OrdinalIgnoreCase) Then
            ' The fault carries only a faultstring, where a real report server's fault also holds
            ' a detail element with the error code.
            body = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", NotFound(folder)))
        Else
            Dim items = Folders().Select(Function(p) New With {.Path = p, .Type = "Folder"}).Concat(reports.Select(Function(p) New With {.Path = p, .Type = "Report"}))
            Dim children = items.Where(Function(i) If(recursive, i.Path.StartsWith(folder & "/", StringComparison.OrdinalIgnoreCase),
                                                     String.Equals(i.Path.Substring(0, i.Path.LastIndexOf("/"c)), folder, StringComparison.OrdinalIgnoreCase)))
            ' Each item gets only these four fields, with Hidden always false, where the service's
            ' CatalogItem also carries such fields as ID, CreationDate and ModifiedDate.
            body = New XElement(ns + "ListChildrenResponse", New XElement(ns + "CatalogItems", children.Select(Function(i) New XElement(ns + "CatalogItem",
                New XElement(ns + "Name", i.Path.Substring(i.Path.LastIndexOf("/"c) + 1)), New XElement(ns + "Path", i.Path),
                New XElement(ns + typeField, i.Type), New XElement(ns + "Hidden", "false")))))
        End If
        Reply(ctx, If(body.Name = Soap + "Fault", 500, 200), "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", body)).ToString()))
    End Sub

    ''' <summary>URL access: the report path, then rs: commands, rc: device settings and the report's parameters.</summary>
    Private Sub Render(ByVal ctx As HttpListenerContext)
        Dim raw As String = ctx.Request.RawUrl
        Dim parts() As String = If(raw.Contains("?"), raw.Substring(raw.IndexOf("?"c) + 1), "").Split("&"c).Select(Function(s) Uri.UnescapeDataString(s.Replace("+", " "))).ToArray()
        Dim path As String = reports.FirstOrDefault(Function(r) String.Equals(r, parts(0), StringComparison.OrdinalIgnoreCase))
        If path Is Nothing Then
            ErrorPage(ctx, 404, NotFound(parts(0)))
            Return
        End If
        Dim settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim lines As New List(Of String) From {"Report: " & IO.Path.GetFileNameWithoutExtension(path), "Path: " & path}
        For Each part As String In parts.Skip(1)
            Dim name As String = part.Split("="c)(0)
            Dim value As String = part.Substring(Math.Min(part.Length, name.Length + 1))
            If name.StartsWith("rs:", StringComparison.OrdinalIgnoreCase) OrElse name.StartsWith("rc:", StringComparison.OrdinalIgnoreCase) Then
                settings(name) = value
            Else
                lines.Add(name & " = " & value)
            End If
        Next
        ' Each document is one page: after the first, rs:GetNextStream finds no more.
        If settings.ContainsKey("rs:GetNextStream") Then
            Reply(ctx, 200, "application/octet-stream", New Byte() {})
            Return
        End If
        Dim format As String = If(settings.ContainsKey("rs:Format"), settings("rs:Format"), "HTML4.0")
        Select Case format.ToUpper()
            Case "HTML4.0", "HTML5", "HTML3.2"
                Dim page As New XElement("html", New XElement("head", New XElement("title", lines(0))),
                    New XElement("body", lines.Select(Function(l) New XElement("p", l))))
                Reply(ctx, 200, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(page.ToString()))
            Case "XML"
                Reply(ctx, 200, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(New XElement("Report", lines.Select(Function(l) New XElement("Line", l))).ToString()))
            Case "CSV"
                Reply(ctx, 200, "text/csv; charset=utf-8", Encoding.UTF8.GetBytes(String.Join(vbCrLf, lines.Select(Function(l) """" & l.Replace("""", """""") & """")) & vbCrLf))
            Case "PDF"
                Reply(ctx, 200, "application/pdf", Pdf(lines))
            Case "IMAGE"
                Dim kind As String = If(settings.ContainsKey("rc:OutputFormat"), settings("rc:OutputFormat"), "TIFF").ToUpper()
                Dim encoder As ImageFormat = {ImageFormat.Tiff, ImageFormat.Png, ImageFormat.Jpeg, ImageFormat.Gif, ImageFormat.Bmp}.FirstOrDefault(Function(f) f.ToString().ToUpper() = kind.Replace("JPG", "JPEG"))
                If encoder Is Nothing Then Throw New Exception("The device information output format '" & kind & "' is not supported. (rsInvalidDeviceInfo)")
                Reply(ctx, 200, "image/" & encoder.ToString().ToLower(), Image(lines, encoder))
            Case Else
                ErrorPage(ctx, 400, "A rendering extension with the name '" & format & "' was not found. (rsRenderingExtensionNotFound)")
        End Select
    End Sub

    ''' <summary>A one-page PDF with the lines in Helvetica.</summary>
    Private Shared Function Pdf(ByVal lines As List(Of String)) As Byte()
        Dim text As String = "BT /F1 12 Tf 50 790 Td 16 TL " & String.Join(" ", lines.Select(Function(l) "(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") ' ")) & "ET"
        Dim objects() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & text.Length & " >>" & vbLf & "stream" & vbLf & text & vbLf & "endstream", "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
        Dim pdfText As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objects.Length - 1
            offsets.Add(pdfText.Length)
            pdfText.Append(i + 1 & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = pdfText.Length
        pdfText.Append("xref" & vbLf & "0 " & objects.Length + 1 & vbLf & "0000000000 65535 f " & vbLf)
        offsets.ForEach(Sub(o) pdfText.Append(o.ToString("0000000000") & " 00000 n " & vbLf))
        pdfText.Append("trailer" & vbLf & "<< /Size " & objects.Length + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return Encoding.GetEncoding(28591).GetBytes(pdfText.ToString())
    End Function

    ''' <summary>A page image with the lines drawn on it.</summary>
    Private Shared Function Image(ByVal lines As List(Of String), ByVal encoder As ImageFormat) As Byte()
        Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page), font As New Font(FontFamily.GenericSansSerif, 12), result As New MemoryStream()
            g.Clear(Color.White)
            For i As Integer = 0 To lines.Count - 1
                g.DrawString(lines(i), font, Brushes.Black, 50, 50 + 24 * i)
            Next
            page.Save(result, encoder)
            Return result.ToArray()
        End Using
    End Function

End Class
