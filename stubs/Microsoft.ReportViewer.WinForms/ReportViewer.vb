' Stand-in for Microsoft.Reporting.WinForms (the SSRS report viewer) in remote processing mode:
' the server report is rendered through the report server's URL access (an HTTP GET of
' <ReportServerUrl>?<ReportPath>&rs:Command=Render&rs:Format=...&<parameters>), and the viewer
' shows the text of the report rendered as HTML, or the server's error.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly mLink As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.TopLeft}

        Public Sub New()
            Controls.Add(mLink)
            Reset()
        End Sub

        Public Property ProcessingMode As ProcessingMode
        Public Property ServerReport As ServerReport

        ''' <summary>Back to an empty viewer in local mode.</summary>
        Public Sub Reset()
            ProcessingMode = ProcessingMode.Local
            ServerReport = New ServerReport()
            mLink.Text = ""
        End Sub

        ''' <summary>Shows the report's text as the server renders it in HTML, or the error it answers.</summary>
        Public Sub RefreshReport()
            If ProcessingMode = ProcessingMode.Remote AndAlso ServerReport.ReportServerUrl IsNot Nothing Then
                Try
                    Using html As New StreamReader(ServerReport.Render("HTML4.0", Nothing, Nothing, Nothing, Nothing))
                        mLink.Text = ServerReport.PlainText(html.ReadToEnd())
                    End Using
                Catch ex As Exception
                    mLink.Text = ex.Message
                End Try
            Else
                mLink.Text = ""
            End If
        End Sub
    End Class

    ''' <summary>An error the report server answered, with its message.</summary>
    Public Class ReportServerException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ReportServerCredentials
        Public Property NetworkCredentials As ICredentials
    End Class

    Public Class ReportParameter
        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub

        Public Property Name As String
        Public ReadOnly Property Values As New StringCollection()
    End Class

    Public Class ServerReport
        Private ReadOnly mParameters As New List(Of ReportParameter)
        Private ReadOnly mCookies As New CookieContainer()

        Public Property ReportServerUrl As Uri
        Public Property ReportPath As String = ""
        Public ReadOnly Property ReportServerCredentials As New ReportServerCredentials()

        ''' <summary>Parameters sent with each render; a later value replaces one of the same name.</summary>
        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In parameters
                mParameters.RemoveAll(Function(x) x.Name = p.Name)
                mParameters.Add(p)
            Next
        End Sub

        ''' <summary>Nothing is held between renders, so there is nothing to refresh.</summary>
        Public Sub Refresh()
        End Sub

        ' The URL-access address of the report in the given format.
        Friend Function ReportUrl(format As String, Optional deviceInfo As String = Nothing, Optional urlAccessParameters As NameValueCollection = Nothing) As String
            Dim sb As New Text.StringBuilder(ReportServerUrl.ToString())
            sb.Append("?").Append(Uri.EscapeDataString(ReportPath).Replace("%2F", "/")).Append("&rs:Command=Render")
            If Not String.IsNullOrEmpty(format) Then sb.Append("&rs:Format=").Append(Uri.EscapeDataString(format))
            For Each p As ReportParameter In mParameters
                For Each v As String In p.Values
                    sb.Append("&").Append(Uri.EscapeDataString(p.Name)).Append("=").Append(Uri.EscapeDataString(If(v, "")))
                Next
            Next
            If Not String.IsNullOrEmpty(deviceInfo) Then
                Dim doc As New XmlDocument()
                doc.LoadXml(deviceInfo)
                For Each n As XmlNode In doc.DocumentElement.ChildNodes
                    If TypeOf n Is XmlElement Then sb.Append("&rc:").Append(Uri.EscapeDataString(n.Name)).Append("=").Append(Uri.EscapeDataString(n.InnerText))
                Next
            End If
            If urlAccessParameters IsNot Nothing Then
                For Each k As String In urlAccessParameters.AllKeys
                    sb.Append("&").Append(Uri.EscapeDataString(k)).Append("=").Append(Uri.EscapeDataString(urlAccessParameters(k)))
                Next
            End If
            Return sb.ToString()
        End Function

        ' The text of an HTML page's body: tags dropped, entities decoded, one line a paragraph.
        Friend Shared Function PlainText(html As String) As String
            Dim text As String = Regex.Replace(html, "<head>.*</head>|</(p|li|h1|tr)>", vbCrLf, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            text = Regex.Replace(text, "<[^>]*>", "")
            Return String.Join(vbCrLf, WebUtility.HtmlDecode(text).Split({vbCrLf, vbLf}, StringSplitOptions.None).Select(Function(l) l.Trim()).Where(Function(l) l <> ""))
        End Function

        ''' <summary>Renders the report on the server and returns it (an empty stream when the server sends nothing).</summary>
        Public Function Render(format As String, deviceInfo As String, urlAccessParameters As NameValueCollection, <Global.System.Runtime.InteropServices.Out> ByRef mimeType As String, <Global.System.Runtime.InteropServices.Out> ByRef encoding As String) As Stream
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(ReportUrl(format, deviceInfo, urlAccessParameters)), HttpWebRequest)
            request.Credentials = ReportServerCredentials.NetworkCredentials
            request.CookieContainer = mCookies
            Dim response As HttpWebResponse
            Try
                response = DirectCast(request.GetResponse(), HttpWebResponse)
            Catch ex As WebException When ex.Response IsNot Nothing
                ' The server's error page names the error in its list items.
                Using page As New StreamReader(ex.Response.GetResponseStream())
                    Dim text As String = page.ReadToEnd()
                    Dim item As Match = Regex.Match(text, "<li>(.*?)</li>", RegexOptions.Singleline)
                    Throw New ReportServerException(PlainText(If(item.Success, item.Groups(1).Value, text)))
                End Using
            End Try
            Using response
                mimeType = response.ContentType
                encoding = If(response.CharacterSet, "")
                Dim result As New MemoryStream()
                Using s As Stream = response.GetResponseStream()
                    s.CopyTo(result)
                End Using
                result.Position = 0
                Return result
            End Using
        End Function
    End Class

End Namespace
