Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions

''' <summary>
''' Builds an XML request ("&lt;Arguments&gt;&lt;REQUEST&gt;...") and sends it through the
''' GPADMBO.XMLInterface business object in the given environment, as the desktop's XmlQueries does.
''' </summary>
Public Class DrarovikXML

    Private ReadOnly mEnvironment As Object
    Private mXmlString As Text.StringBuilder

    Public Sub New(ByVal environment As Object)
        mEnvironment = environment
    End Sub

    Public Sub StartRequest(ByVal request As String)
        mXmlString = New Text.StringBuilder
        mXmlString.Append("<Arguments>")
        AddRequestArg("REQUEST", request)
    End Sub

    Public Sub AddRequestArg(ByVal name As String, ByVal value As String)
        mXmlString.Append("<" & name & ">" & value & "</" & name & ">")
    End Sub

    ''' <summary>The answer with control characters (other than new lines) removed; "" when it cannot be sent.</summary>
    Public Function Request() As String
        mXmlString.Append("</Arguments>")
        Dim response As String = mXmlString.ToString
        Try
            Dim objXmlInterface As Object = CreateObject("GPADMBO.XMLInterface")
            objXmlInterface.OpenObject(mEnvironment)
            objXmlInterface.XMLRequest(response)
        Catch ex As Exception
            gsubDebug("DrarovikXML.Request: " & ex.Message)
            Return String.Empty
        End Try
        Return Regex.Replace(String.Empty & response, "[\x00-\x08\x0B-\x0C\x0E-\x1F]", String.Empty)
    End Function

End Class
