' Stand-in for the finance system's query engine web service (not the real product). It answers, on
' 127.0.0.1, the SOAP calls of the QueryEngineService200606DotNet proxy that the program makes:
' GetTemplateList (the templates kept in the templates file), GetSearchCriteria (a template's
' columns) and GetTemplateResultAsDataSet (the template's SQL select run on the local database).
Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports MySqlConnector

''' <summary>
''' Unlike the service, this stub ignores credentials and the search criteria and options in a
''' call's input. GetTemplateResultAsDataSet returns every row of the template's select.
''' GetSearchCriteria gives each column its own name as description, marks it visible and always
''' answers ReturnCode 0.
''' </summary>
Public Class QueryEngineServer
    Inherits LocalServer

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Ns As XNamespace = "http://services.agresso.com/QueryEngineV200606DotNet"

    Private ReadOnly templatesFile As String
    Private ReadOnly connection As String

    Public Sub New(ByVal templatesFile As String, ByVal connection As String, ByVal port As Integer)
        MyBase.New(port)
        Me.templatesFile = templatesFile
        Me.connection = connection
    End Sub

    Protected Overrides Sub Handle(ByVal ctx As HttpListenerContext)
        Dim op As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
        Reply(ctx, 200, "text/xml; charset=utf-8", Envelope(New XElement(Ns + (op.Name.LocalName & "Response"), New XElement(Ns + (op.Name.LocalName & "Result"), Answer(op)))))
    End Sub

    Protected Overrides Sub Failed(ByVal ctx As HttpListenerContext, ByVal ex As Exception)
        Reply(ctx, 500, "text/xml; charset=utf-8", Envelope(New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))))
    End Sub

    Private Function Answer(ByVal op As XElement) As Object
        Dim templates As XElement = XElement.Load(templatesFile)
        Select Case op.Name.LocalName
            Case "GetTemplateList"
                Return New XElement(Ns + "TemplateHeaderList", templates.Elements("Template").Select(Function(t) New XElement(Ns + "TemplateHeader",
                    New XElement(Ns + "TemplateId", CStr(t.Attribute("Id"))), New XElement(Ns + "Name", CStr(t.Attribute("Name"))))))
            Case "GetSearchCriteria"
                Dim table As DataTable = Run(Template(templates, op.Element(Ns + "templateId").Value), True)
                Return {New XElement(Ns + "ReturnCode", 0), New XElement(Ns + "Status", "OK"),
                    New XElement(Ns + "SearchCriteriaPropertiesList", table.Columns.Cast(Of DataColumn).Select(Function(c) New XElement(Ns + "SearchCriteriaProperties",
                        New XElement(Ns + "ColumnName", c.ColumnName), New XElement(Ns + "Description", c.ColumnName), New XElement(Ns + "IsVisible", "true"))))}
            Case "GetTemplateResultAsDataSet"
                Dim table As DataTable = Run(Template(templates, op.Element(Ns + "input").Element(Ns + "TemplateId").Value), False)
                Dim data As New DataSet("TemplateResult")
                data.Tables.Add(table)
                Dim schema As New StringWriter, diffgram As New StringWriter
                data.WriteXmlSchema(schema)
                data.WriteXml(diffgram, XmlWriteMode.DiffGram)
                Return {New XElement(Ns + "ReturnCode", 0), New XElement(Ns + "Status", "OK"),
                    New XElement(Ns + "TemplateResult", XElement.Parse(schema.ToString()), XElement.Parse(diffgram.ToString()))}
        End Select
        Throw New NotSupportedException(op.Name.LocalName & " is not answered by the query engine stand-in")
    End Function

    Private Shared Function Template(ByVal templates As XElement, ByVal id As String) As String
        Dim found As XElement = templates.Elements("Template").FirstOrDefault(Function(t) CStr(t.Attribute("Id")) = id.Trim())
        If found Is Nothing Then Throw New ArgumentException("No template " & id)
        Return found.Element("Sql").Value
    End Function

    ''' <summary>The template's select, its rows or (schemaOnly) only its columns.</summary>
    Private Function Run(ByVal sql As String, ByVal schemaOnly As Boolean) As DataTable
        Using cn As New MySqlConnection(connection), cmd As New MySqlCommand(sql, cn)
            cn.Open()
            Using rd As MySqlDataReader = cmd.ExecuteReader(If(schemaOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                Dim table As New DataTable("Table")
                table.Load(rd)
                Return table
            End Using
        End Using
    End Function

    ''' <summary>A SOAP envelope round the body, with the XML declaration.</summary>
    Private Shared Function Envelope(ByVal body As XElement) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", body)).ToString(SaveOptions.DisableFormatting)
    End Function

End Class
