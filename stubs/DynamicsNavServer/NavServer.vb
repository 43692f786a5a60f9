' Stand-in for a Dynamics NAV server (not the real product). It answers, on 127.0.0.1, the SOAP page
' services (Read, ReadMultiple, Create, CreateMultiple, Update, Delete), the DrarovikSystems codeunit
' and the OData feeds that EldaTro calls, and the list of its services (GET .../Services) that the
' connection manager reads. Each page holds its records as elements named after the
' record; what is created, updated and deleted is kept in memory and written to the data file.
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Public Class NavServer
    Inherits LocalServer

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Atom As XNamespace = "http://www.w3.org/2005/Atom"
    Private Shared ReadOnly D As XNamespace = "http://schemas.microsoft.com/ado/2007/08/dataservices"
    Private Shared ReadOnly M As XNamespace = "http://schemas.microsoft.com/ado/2007/08/dataservices/metadata"
    Private Shared ReadOnly Disco As XNamespace = "http://schemas.xmlsoap.org/disco/"
    Private Shared ReadOnly Scl As XNamespace = "http://schemas.xmlsoap.org/disco/scl/"

    Private ReadOnly dataFile As String
    Private ReadOnly data As XElement

    Public Sub New(ByVal dataFile As String, ByVal ParamArray ports() As Integer)
        MyBase.New(ports)
        Me.dataFile = dataFile
        data = If(IO.File.Exists(dataFile), XElement.Load(dataFile), New XElement("NavData"))
        For Each rec In data.Elements("Page").Elements().Where(Function(r) r.Element("Key") Is Nothing)
            rec.AddFirst(New XElement("Key", NewKey()))
        Next
    End Sub

    Protected Overrides Sub Failed(ByVal ctx As HttpListenerContext, ByVal ex As Exception)
        Reply(ctx, 500, "text/xml; charset=utf-8", New XElement(Soap + "Envelope", New XElement(Soap + "Body",
            New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))).ToString())
    End Sub

    Protected Overrides Sub Handle(ByVal ctx As HttpListenerContext)
        Dim segments() As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).TrimEnd("/"c).Split("/"c)
        Dim name As String = segments(segments.Length - 1)
        If segments.Contains("OData") Then
            ' Query options in the URL, such as $filter, $top or $skip, are ignored and the whole
            ' page goes out, whereas NAV's OData service applies them.
            Reply(ctx, 200, "application/atom+xml;charset=utf-8", Feed(name, ctx.Request.Url.ToString()))
            Return
        End If
        If name = "Services" AndAlso ctx.Request.HttpMethod = "GET" Then
            Reply(ctx, 200, "text/xml; charset=utf-8", "<?xml version=""1.0"" encoding=""utf-8""?>" & Services(ctx.Request.Url.ToString()).ToString())
            Return
        End If
        Dim envelope As XDocument = XDocument.Load(ctx.Request.InputStream)
        Dim op As XElement = envelope.Root.Element(Soap + "Body").Elements().First()
        Dim result As XElement
        If segments(segments.Length - 2) = "Codeunit" Then
            result = Codeunit(op)
        Else
            result = PageOperation(Page(name), op)
        End If
        If dataFile <> "" Then data.Save(dataFile)
        Reply(ctx, 200, "text/xml; charset=utf-8", New XElement(Soap + "Envelope", New XElement(Soap + "Body", result)).ToString())
    End Sub

    ''' <summary>
    ''' Any name gives a page here, created empty on first use, so a request to a service that was
    ''' never published succeeds; NAV answers such a request with an error.
    ''' </summary>
    Private Function Page(ByVal name As String) As XElement
        Dim found As XElement = data.Elements("Page").FirstOrDefault(Function(p) String.Equals(p.@name, name, StringComparison.OrdinalIgnoreCase))
        If found Is Nothing Then
            found = New XElement("Page", New XAttribute("name", name))
            data.Add(found)
        End If
        Return found
    End Function

    Private Shared Function NewKey() As String
        Return Guid.NewGuid().ToString("N")
    End Function

    Private Shared Function FieldValue(ByVal rec As XElement, ByVal field As XName) As String
        Dim e As XElement = rec.Element(field)
        Return If(e Is Nothing, "", e.Value)
    End Function

    Private Shared Function ByKey(ByVal page As XElement, ByVal key As String) As XElement
        Dim rec As XElement = page.Elements().FirstOrDefault(Function(r) FieldValue(r, "Key") = key)
        If rec Is Nothing Then Throw New Exception("The record you are trying to change or delete does not exist or has been changed by another user.")
        Return rec
    End Function

    ''' <summary>A record copied into the page's namespace, as it goes out in a reply.</summary>
    Private Shared Function Output(ByVal rec As XElement, ByVal ns As XNamespace) As XElement
        Return New XElement(ns + rec.Name.LocalName, rec.Elements().Select(Function(f) New XElement(ns + f.Name.LocalName, f.Value)))
    End Function

    ''' <summary>NAV filter criteria: alternatives split by |, * and ? as wildcards, Yes/No for booleans.</summary>
    Private Shared Function Matches(ByVal value As String, ByVal criteria As String) As Boolean
        ' NAV criteria also take ranges (1..5), comparison operators (<, >, <>) and & between
        ' conditions, and compare case-sensitively unless prefixed by @. Here each alternative is
        ' only a wildcard pattern and every match ignores case, so '1..5' matches only that exact
        ' text.
        For Each alternative As String In criteria.Split("|"c)
            If alternative.Equals("Yes", StringComparison.OrdinalIgnoreCase) Then alternative = "true"
            If alternative.Equals("No", StringComparison.OrdinalIgnoreCase) Then alternative = "false"
            Dim pattern As String = "^" & Regex.Escape(alternative).Replace("\*", ".*").Replace("\?", ".") & "$"
            If Regex.IsMatch(value, pattern, RegexOptions.IgnoreCase) Then Return True
        Next
        Return False
    End Function

    Private Function Store(ByVal page As XElement, ByVal rec As XElement, ByVal update As Boolean) As XElement
        Dim stored As XElement
        If update Then
            stored = ByKey(page, FieldValue(rec, rec.Name.Namespace + "Key"))
        Else
            stored = New XElement(rec.Name.LocalName, New XElement("Key"))
            page.Add(stored)
        End If
        For Each f As XElement In rec.Elements().Where(Function(e) e.Name.LocalName <> "Key")
            stored.SetElementValue(f.Name.LocalName, f.Value)
        Next
        stored.SetElementValue("Key", NewKey())
        Return stored
    End Function

    Private Function PageOperation(ByVal page As XElement, ByVal op As XElement) As XElement
        Dim ns As XNamespace = op.Name.Namespace
        Dim result As New XElement(ns + (op.Name.LocalName & "_Result"))
        Select Case op.Name.LocalName
            Case "Read"
                Dim keyField As XElement = op.Elements().First()
                Dim rec As XElement = page.Elements().FirstOrDefault(Function(r) String.Equals(FieldValue(r, keyField.Name.LocalName), keyField.Value, StringComparison.OrdinalIgnoreCase))
                If rec IsNot Nothing Then result.Add(Output(rec, ns))
            Case "ReadMultiple"
                Dim filters = op.Elements(ns + "filter").ToList()
                Dim rows As IEnumerable(Of XElement) = page.Elements().Where(Function(r) filters.All(Function(f) Matches(FieldValue(r, f.Element(ns + "Field").Value), f.Element(ns + "Criteria").Value)))
                Dim bookmark As String = FieldValue(op, ns + "bookmarkKey")
                If bookmark <> "" Then rows = rows.SkipWhile(Function(r) FieldValue(r, "Key") <> bookmark).Skip(1)
                Dim setSize As Integer = Val(FieldValue(op, ns + "setSize"))
                If setSize > 0 Then rows = rows.Take(setSize)
                result.Add(New XElement(ns + "ReadMultiple_Result", rows.Select(Function(r) Output(r, ns))))
            Case "Create", "Update"
                result.Add(Output(Store(page, op.Elements().First(), op.Name.LocalName = "Update"), ns))
            Case "CreateMultiple"
                Dim list As XElement = op.Elements().Last()
                result.Add(New XElement(list.Name, list.Elements().ToList().Select(Function(r) Output(Store(page, r, False), ns))))
            Case "Delete"
                ByKey(page, op.Elements().First().Value).Remove()
                result.Add(New XElement(ns + "Delete_Result", True))
            Case Else
                Throw New Exception("Operation " & op.Name.LocalName & " is not served.")
        End Select
        Return result
    End Function

    ''' <summary>The DrarovikSystems codeunit: resources, their skills and absences.</summary>
    Private Function Codeunit(ByVal op As XElement) As XElement
        Dim ns As XNamespace = op.Name.Namespace
        Dim arg = Function(n As String) FieldValue(op, ns + n)
        Dim message As String = ""
        Dim ok As Boolean = True
        Dim resources As XElement = Page("ResourceCard")
        Dim resource As XElement = resources.Elements().FirstOrDefault(Function(r) FieldValue(r, "No") = op.Elements().First().Value)
        Select Case op.Name.LocalName
            Case "Resource"
                Dim card As New XElement("ResourceCard",
                    New XElement("No", arg("vcodDrarovikEmployeeNo")),
                    New XElement("Name", arg("vtxtFirstName") & " " & arg("vtxtSurname")),
                    New XElement("Type", "Person"),
                    New XElement("Resource_Group_No", arg("vcodResourceGroup")),
                    New XElement("Job_Title", arg("vtxtJobTitle")),
                    New XElement("City", arg("vtxtCity")),
                    New XElement("Employment_Date", arg("vdatEmploymentStart")))
                If resource Is Nothing Then
                    Store(resources, card, False)
                Else
                    card.AddFirst(New XElement("Key", FieldValue(resource, "Key")))
                    Store(resources, card, True)
                End If
            Case "AddUpdateResourceSkill", "DeleteResourceSkill"
                Dim skills As XElement = Page("ResourceSkills")
                Dim no As String = arg("vcodDrarovikEmployeeNo")
                Dim skill As XElement = skills.Elements().FirstOrDefault(Function(r) FieldValue(r, "No") = no AndAlso FieldValue(r, "Skill_Code") = arg("vcodSkillCode"))
                If resource Is Nothing Then
                    ok = False
                    message = "Resource " & no & " does not exist."
                ElseIf op.Name.LocalName = "DeleteResourceSkill" Then
                    If skill Is Nothing Then
                        ok = False
                        message = "Resource Skill " & no & " " & arg("vcodSkillCode") & " does not exist."
                    Else
                        skill.Remove()
                    End If
                ElseIf skill Is Nothing Then
                    Store(skills, New XElement("ResourceSkills", New XElement("Type", "Resource"), New XElement("No", no), New XElement("Skill_Code", arg("vcodSkillCode")), New XElement("Skill_Level", arg("vintSkillLevel"))), False)
                Else
                    skill.SetElementValue("Skill_Level", arg("vintSkillLevel"))
                End If
            Case "ResourceAbsence"
                If resource Is Nothing Then
                    ok = False
                    message = "Resource " & arg("vcodDrarovikEmployeeID") & " does not exist."
                Else
                    Store(Page("ResourceAbsence"), New XElement("ResourceAbsence", New XElement("Resource_No", arg("vcodDrarovikEmployeeID")), New XElement("ID", arg("vintID")),
                        New XElement("From_Date", arg("vdatFromDate")), New XElement("To_Date", arg("vdatToDate")), New XElement("Absence_Code", arg("vcodAbsenceCode")), New XElement("Hours", arg("vdecHours"))), False)
                End If
            Case Else
                Throw New Exception("Method " & op.Name.LocalName & " is not served.")
        End Select
        Return New XElement(ns + (op.Name.LocalName & "_Result"), New XElement(ns + "return_value", ok), New XElement(ns + op.Elements().Last().Name.LocalName, message))
    End Function

    ''' <summary>The discovery list that a GET of .../Services answers: each page held and the DrarovikSystems codeunit.</summary>
    Private Function Services(ByVal url As String) As XElement
        Dim base As String = url.Substring(0, url.LastIndexOf("/Services") + 1)
        Dim refs As IEnumerable(Of String) = data.Elements("Page").Select(Function(p) base & "Page/" & p.@name).Concat({base & "Codeunit/DrarovikSystems"})
        Return New XElement(Disco + "discovery", refs.Select(Function(r) New XElement(Scl + "contractRef", New XAttribute("ref", r), New XAttribute("docRef", r))))
    End Function

    ''' <summary>An OData (Atom) feed of a page's records.</summary>
    Private Function Feed(ByVal name As String, ByVal url As String) As String
        ' Each property goes out as plain text, without the m:type attribute that NAV gives fields
        ' that are not text, such as Edm.Int32 or Edm.DateTime.
        Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", "yes"),
            New XElement(Atom + "feed", New XAttribute(XNamespace.Xmlns + "d", D), New XAttribute(XNamespace.Xmlns + "m", M),
                New XElement(Atom + "id", url), New XElement(Atom + "title", name), New XElement(Atom + "updated", DateTime.UtcNow.ToString("s") & "Z"),
                Page(name).Elements().Select(Function(r) New XElement(Atom + "entry",
                    New XElement(Atom + "id", url & "('" & FieldValue(r, "Key") & "')"), New XElement(Atom + "title"),
                    New XElement(Atom + "content", New XAttribute("type", "application/xml"),
                        New XElement(M + "properties", r.Elements().Where(Function(f) f.Name.LocalName <> "Key").Select(Function(f) New XElement(D + f.Name.LocalName, f.Value))))))))
        Return doc.Declaration.ToString() & doc.ToString(SaveOptions.DisableFormatting)
    End Function

End Class
