' Provides COM-visible wrappers that move records between caller XML text and SOAP web service
' proxies for employee cards, resource cards, general journal lines and chart of accounts entries.
' Each class keeps its proxy in a private field that only its Initialise method fills. Initialise
' must therefore run before any other member; otherwise the field is Nothing and calls throw a
' NullReferenceException. Incoming XML is parsed into proxy records and sent with Create or
' CreateMultiple, and read results are turned into ADO persisted rowset XML strings built by hand.
' Option Compare Text makes every string comparison and Select Case in the file case-insensitive.
Option Compare Text
Option Strict Off
Imports System.Xml
Imports System.Web.HttpUtility
Imports System.Text

Imports Microsoft.VisualBasic.Constants
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.CompareMethod
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.VariantType
Imports Microsoft.VisualBasic.FileAttribute
Imports Microsoft.VisualBasic.ErrObject
Imports Microsoft.VisualBasic.ControlChars
Imports System.Text.RegularExpressions


Imports EldaTro.EmployeeCardService
Imports EldaTro.ResourceCardService
Imports EldaTro.GeneralJournalService


Public Module DrarovikXML
    ''' <summary>
    ''' Returns the text between the first opening tag named strFieldName and its closing tag, or an
    ''' empty string when the list is empty or no such element matches. The name goes into the
    ''' pattern unescaped, so any regex characters in it are read as pattern syntax. Singleline lets
    ''' the content span line breaks, and the lazy group stops at the first closing tag, so for
    ''' "&lt;A x=""1""&gt;ab&lt;/A&gt;&lt;A&gt;cd&lt;/A&gt;" and "A" the result is "ab". An element
    ''' with no content, such as "&lt;A&gt;&lt;/A&gt;", does not match because .+? needs at least
    ''' one character.
    ''' </summary>
    Public Function gfncGetArgument(ByVal strArgList As String, ByVal strFieldName As String) As String
        If strArgList = String.Empty Then
            gfncGetArgument = String.Empty
        Else
            Dim strRegEx As String = "<" & strFieldName & "(?:\s[^>]*)?>(.+?)</" & strFieldName & "\s*>"
            If Regex.IsMatch(strArgList, strRegEx, RegexOptions.Singleline) Then
                gfncGetArgument = Regex.Match(strArgList, strRegEx, RegexOptions.Singleline).Groups(1).ToString
            Else
                gfncGetArgument = String.Empty
            End If
        End If
    End Function
End Module

''' <summary>
''' The three GUIDs below fix the COM identity of the class, its interface and its event interface,
''' and COM clients registered against them stop binding if they change.
''' </summary>
<ComClass(Employees.ClassId, Employees.InterfaceId, Employees.EventsId)> _
Public Class Employees

    Public Const ClassId As String = "109DA06D-28C3-4884-B776-0BAD8E86D49A"
    Public Const InterfaceId As String = "52AF0BAB-A431-4fdd-A2E4-04E9505A9DB1"
    Public Const EventsId As String = "436AA2D0-4726-4a49-B227-9EDE5656DD77"

    Private service As EmployeeCard_Service
    Private resourceService As EldaTro.ResourceCardService.ResourceCard_Service

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both proxies get the same user, password and domain, each with its own URL. Any exception
    ''' during setup is caught and reported only as False, so the caller has to check the result.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal resourceUrl As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean
        Try
            service = New EmployeeCard_Service
            service.Url = url
            service.Credentials = New System.Net.NetworkCredential(user, password, domain)

            resourceService = New EldaTro.ResourceCardService.ResourceCard_Service
            resourceService.Url = resourceUrl
            resourceService.Credentials = New System.Net.NetworkCredential(user, password, domain)

            Initialise = True
        Catch ex As Exception
            Initialise = False
        End Try
    End Function

    ''' <summary>
    ''' Builds an employee card from the Arguments XML and creates it through the employee service.
    ''' When createAsResource is True, it then creates a person resource from the same card values.
    ''' The employee is created first, so if the resource call fails the employee already exists and
    ''' the exception reaches the caller.
    ''' </summary>
    Public Sub Create(ByVal employee As String, ByVal createAsResource As Boolean)
        ' Parse XML and construct an employee card
        Dim empCard As New EldaTro.EmployeeCardService.EmployeeCard
        Dim xmlParm As New XmlDocument
        xmlParm.LoadXml(employee)

        ' Every element read below must be present under /Arguments, even if it is empty, because
        ' SelectSingleNode returns Nothing for a missing path and reading InnerText on Nothing
        ' throws.
        With empCard
            .No = xmlParm.SelectSingleNode("/Arguments/EMP_ID").InnerText
            .First_Name = xmlParm.SelectSingleNode("/Arguments/FORENAME").InnerText
            .Last_Name = xmlParm.SelectSingleNode("/Arguments/SURNAME").InnerText
            .Initials = xmlParm.SelectSingleNode("/Arguments/INITIALS").InnerText
            ' Optional values are set only when their element has text, and their Specified flag
            ' is raised with them. While a flag stays False the XML serializer omits that value,
            ' so the service does not receive an empty one.
            If xmlParm.SelectSingleNode("/Arguments/SEX_ID").InnerText <> String.Empty Then
                .Gender = ConvertGender(xmlParm.SelectSingleNode("/Arguments/SEX_ID").InnerText)
                .GenderSpecified = True
            End If
            If xmlParm.SelectSingleNode("/Arguments/DATE_BIRTH").InnerText <> String.Empty Then
                ' The text is assigned directly and converted at run time under Option Strict Off,
                ' so text that does not convert to a date throws here before anything is sent.
                .Birth_Date = xmlParm.SelectSingleNode("/Arguments/DATE_BIRTH").InnerText
                .Birth_DateSpecified = True
            End If
            If xmlParm.SelectSingleNode("/Arguments/DATE_START").InnerText <> String.Empty Then
                .Employment_Date = xmlParm.SelectSingleNode("/Arguments/DATE_START").InnerText
                .Employment_DateSpecified = True
            End If
            If xmlParm.SelectSingleNode("/Arguments/STATUS_ID").InnerText <> String.Empty Then
                .Status = ConvertEmploymentStatus(xmlParm.SelectSingleNode("/Arguments/STATUS_ID").InnerText)
                .StatusSpecified = True
            End If

            .Company_E_Mail = xmlParm.SelectSingleNode("/Arguments/EMAIL_ADD").InnerText
            .E_Mail = xmlParm.SelectSingleNode("/Arguments/HOME_E_MAIL").InnerText
            .Phone_No = xmlParm.SelectSingleNode("/Arguments/HOME_PHONE_HOME").InnerText

            .Post_Code = xmlParm.SelectSingleNode("/Arguments/HOME_POST_CODE").InnerText
            .Address = xmlParm.SelectSingleNode("/Arguments/HOME_ADD_1").InnerText
            .Address_2 = xmlParm.SelectSingleNode("/Arguments/HOME_ADD_2").InnerText

        End With


        'Create the employee
        service.Create(empCard)

        If createAsResource Then
            ' Create a resource if requested
            Dim resource As New EldaTro.ResourceCardService.ResourceCard

            With resource
                ' Values are copied from the card just sent, so the resource mirrors what the
                ' employee record received, including the employment date only when it was given.
                .Address = empCard.Address
                .Address_2 = empCard.Address_2
                If empCard.Employment_DateSpecified Then
                    .Employment_Date = empCard.Employment_Date
                    .Employment_DateSpecified = True
                End If
                ' The resource name joins first and last name with one space, e.g. "Jane" and
                ' "Smith" give "Jane Smith", and the resource shares the employee's number.
                .Name = empCard.First_Name & " " & empCard.Last_Name
                .No = empCard.No
                .Post_Code = empCard.Post_Code
                ' Type is always Person, and TypeSpecified is set so the serializer actually sends
                ' it.
                .Type = EldaTro.ResourceCardService.Type.Person
                .TypeSpecified = True
            End With
            resourceService.Create(resource)
        End If
    End Sub

    ''' <summary>
    ''' "M" maps to Male and "F" to Female, and under Option Compare Text "m" and "f" match too. Any
    ''' other code maps to the blank member.
    ''' </summary>
    Private Function ConvertGender(ByVal genderCode As String) As EmployeeCardService.Gender
        ' Translate from Drarovik's value for gender to NAV equivalent given that they may not be identical
        Select Case genderCode
            Case "M"
                ConvertGender = EmployeeCardService.Gender.Male
            Case "F"
                ConvertGender = EmployeeCardService.Gender.Female
            Case Else
                ConvertGender = EmployeeCardService.Gender.[_blank_]
        End Select
    End Function

    ''' <summary>
    ''' "S" becomes Inactive and "L" becomes Terminated, and every other code becomes Active. Create
    ''' calls this only for a non-empty STATUS_ID, so an absent status leaves the card's status
    ''' unspecified instead of Active.
    ''' </summary>
    Private Function ConvertEmploymentStatus(ByVal statusCode As String) As EmployeeCardService.Status
        Select Case statusCode
            Case "S"
                ConvertEmploymentStatus = EmployeeCardService.Status.Inactive
            Case "L"
                ConvertEmploymentStatus = EmployeeCardService.Status.Terminated
            Case Else           'Actually 'C'=Current, but NAV's LEAVING includes everyone from attritionto secondment
                ConvertEmploymentStatus = EmployeeCardService.Status.Active
        End Select
    End Function

    ''' <summary>
    ''' Returns whatever Read gives for the employee number, passed through without checks.
    ''' </summary>
    Public Function [Get](ByVal empId As String) As EmployeeCardService.EmployeeCard
        [Get] = service.Read(empId)
    End Function

    ''' <summary>
    ''' Builds an ADO persisted rowset for all employees: a schema section declaring six string
    ''' columns, then one z:row per card inside rs:data. The column names in the schema must match
    ''' the attribute names written by convertTOADOXML, or the loaded rowset shows missing values.
    ''' </summary>
    Public Function GetAllAsADOXML() As String
        Dim sbReturn As New StringBuilder
        With sbReturn
            Try
                .AppendLine("<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">")
                .AppendLine("<s:Schema id=""RowsetSchema"">")
                .AppendLine("<s:ElementType name=""row"" content=""eltOnly"" rs:updatable=""false"">")
                .AppendLine("<s:AttributeType name=""EMP_ID"" rs:number=""1"" rs:write=""false"" rs:keycolumn=""true"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""10"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""FORENAME"" rs:number=""2"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""SURNAME"" rs:number=""3"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""KNOWNAS"" rs:number=""4"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""EMAIL_ADD"" rs:number=""5"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""100"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""INITIALS"" rs:number=""6"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""5"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:extends type=""rs:rowbase""/>")
                .AppendLine("</s:ElementType>")
                .AppendLine("</s:Schema>")
                .AppendLine("<rs:data>")

                ' All rows come from this single ReadMultiple call, made with no filter.
                Dim employeeCards() As EldaTro.EmployeeCardService.EmployeeCard = service.ReadMultiple(Nothing, String.Empty, -1)

                Dim dumped As Boolean = False


                For Each employee As EldaTro.EmployeeCardService.EmployeeCard In employeeCards
                    ' The dumped flag limits the UnitTests.DumpAllMethods call to the first card
                    ' in the loop.
                    If Not dumped Then
                        UnitTests.DumpAllMethods("c:\temp\employeecard_methods.xml", employee)
                        dumped = True
                    End If
                    .AppendLine(convertTOADOXML(employee))
                Next

                .AppendLine("</rs:data>")
                .AppendLine("</xml>")

            Catch ex As System.Exception
                ' After a failure the error is written to the console and thrown again to the
                ' caller.
                Console.WriteLine(ex.StackTrace)
                Console.WriteLine(ex.Message)
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace, so no partial XML is returned.
                Throw
            End Try

        End With
        Return sbReturn.ToString
    End Function

    ''' <summary>
    ''' Writes one self-closing z:row with the six attributes in schema order, and KNOWNAS takes its
    ''' value from Search_Name. Each attribute is followed by a space and the close adds " /&gt;",
    ''' so a row ends with two spaces before the slash, which XML accepts.
    ''' </summary>
    Private Function convertTOADOXML(ByVal e As EldaTro.EmployeeCardService.EmployeeCard) As String
        Dim sbReturn As New StringBuilder
        With sbReturn
            .Append("<z:row ")
            .Append(XMLAttribute("EMP_ID", e.No)).Append(" ")
            .Append(XMLAttribute("FORENAME", e.First_Name)).Append(" ")
            .Append(XMLAttribute("SURNAME", e.Last_Name)).Append(" ")
            .Append(XMLAttribute("KNOWNAS", e.Search_Name)).Append(" ")
            .Append(XMLAttribute("EMAIL_ADD", e.Company_E_Mail)).Append(" ")
            .Append(XMLAttribute("INITIALS", e.Initials)).Append(" ")

            .Append(" />")
        End With
        Return sbReturn.ToString

    End Function

    ''' <summary>
    ''' HtmlEncode escapes characters such as &amp;, &lt;, &gt; and the double quote, so a value
    ''' cannot end the quoted attribute early. For ("SURNAME", "Smith &amp; Co") the result is
    ''' SURNAME="Smith &amp;amp; Co".
    ''' </summary>
    Private Function XMLAttribute(ByVal field As String, ByVal value As String) As String
        XMLAttribute = field & "=""" & HtmlEncode(value) & """"
    End Function


End Class

''' <summary>
''' These GUIDs fix the class's COM identity, and changing them breaks COM clients registered
''' against them.
''' </summary>
<ComClass(GeneralJournal.ClassId, GeneralJournal.InterfaceId, GeneralJournal.EventsId)> _
Public Class GeneralJournal

    Public Const ClassId As String = "1fbe5a4c-012d-4d1d-951a-a7cefcb4b0f0"
    Public Const InterfaceId As String = "0a6f4a8e-75e2-48c9-a3e2-692c5f9ce17f"
    Public Const EventsId As String = "12dafa2e-a342-4c74-895d-994ba2920ad3"

    Private service As GeneralJournal_Service

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Unlike Employees.Initialise there is no Try here, so a setup failure throws instead of
    ''' returning False. When it returns, the result is always True.
    ''' </summary>
    Public Function Initialise(ByVal journalURL As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean
        service = New GeneralJournal_Service
        service.Url = journalURL
        service.Credentials = New System.Net.NetworkCredential(user, password, domain)

        Initialise = True
    End Function

    ''' <summary>
    ''' Reads a Journal root whose child elements are journal lines and whose grandchild elements
    ''' are named fields, builds one proxy journal record per line, and posts all of them to the
    ''' batch in a single CreateMultiple call. The call comes only after the whole document is
    ''' parsed, so a bad date or amount throws before anything is sent and no line from that
    ''' document is posted.
    ''' </summary>
    Public Sub CreateLines(ByVal batch As String, ByVal projectDimension As String, ByVal data As String)
        ' Parse XML 
        Dim linesToPost As New ArrayList
        Dim xmlr As New XPath.XPathDocument(New System.IO.StringReader(data))
        Dim xmlNavigator As XPath.XPathNavigator = xmlr.CreateNavigator
        ' XPath name matching is case-sensitive, so the root must be named exactly Journal.
        ' Otherwise SelectSingleNode returns Nothing and this line throws.
        Dim lines As XPath.XPathNodeIterator = xmlNavigator.SelectSingleNode("Journal").SelectChildren(XPath.XPathNodeType.Element)


        Dim line As XPath.XPathNodeIterator
        Dim childName As String


        Dim journalDate As DateTime
        Dim lineAmount As Decimal


        ' Example: <Journal><L><ACCOUNT_NO>4000</ACCOUNT_NO><AMOUNT>12.50</AMOUNT></L></Journal>
        ' yields one record with Account_No "4000" and Amount 12.50 marked specified, while
        ' Posting_Date stays unspecified.
        While lines.MoveNext
            Dim gl As New EldaTro.GeneralJournalService.GeneralJournal
            line = lines.Current.SelectChildren(XPath.XPathNodeType.Element)
            While line.MoveNext
                childName = line.Current.Name
                ' Field names match case-insensitively here because of Option Compare Text.
                ' Unlisted element names are ignored, and a repeated element overwrites the
                ' earlier value.
                Select Case childName
                    Case "ACCOUNT_NO"
                        gl.Account_No = line.Current.Value
                    Case "DIMENSION_1"
                        gl.Shortcut_Dimension_1_Code = line.Current.Value
                    Case "DIMENSION_2"
                        gl.Shortcut_Dimension_2_Code = line.Current.Value
                    Case "DIMENSION_3"
                        gl.ShortcutDimCode3 = line.Current.Value
                    Case "DIMENSION_4"
                        gl.ShortcutDimCode4 = line.Current.Value
                    Case "DIMENSION_5"
                        gl.ShortcutDimCode5 = line.Current.Value
                    Case "DIMENSION_6"
                        gl.ShortcutDimCode6 = line.Current.Value
                    Case "DIMENSION_7"
                        gl.ShortcutDimCode7 = line.Current.Value
                    Case "DIMENSION_8"
                        gl.ShortcutDimCode8 = line.Current.Value
                    Case "DESCRIPTION"
                        gl.Description = line.Current.Value
                    Case "POSTING_DATE"
                        ' DateTime.Parse and Decimal.Parse use the current culture, so date order
                        ' and decimal separator follow the machine's regional settings, and text
                        ' that cannot be parsed throws a FormatException.
                        journalDate = DateTime.Parse(line.Current.Value)
                        gl.Posting_Date = journalDate
                        gl.Posting_DateSpecified = True
                    Case "AMOUNT"
                        lineAmount = Decimal.Parse(line.Current.Value)
                        gl.Amount = lineAmount
                        gl.AmountSpecified = True
                End Select

            End While
            ' Every line becomes a Payment against a G/L account whatever the input says, and the
            ' Specified flags make the serializer send both values.
            gl.Document_Type = GeneralJournalService.Document_Type.Payment
            gl.Document_TypeSpecified = True
            gl.Account_Type = GeneralJournalService.Account_Type.G_L_Account
            gl.Account_TypeSpecified = True
            linesToPost.Add(gl)
        End While
        ' ToArray with the element type produces a typed GeneralJournal array rather than an
        ' Object array, which matches the proxy parameter. When the Journal has no children, an
        ' empty array is sent.
        service.CreateMultiple(batch, _
                               linesToPost.ToArray(GetType(GeneralJournalService.GeneralJournal)) _
                               )

    End Sub

End Class


''' <summary>
''' These GUIDs fix the class's COM identity, and COM clients bound to them depend on their values.
''' </summary>
<ComClass(ChartofAccounts.ClassId, ChartofAccounts.InterfaceId, ChartofAccounts.EventsId)> _
Public Class ChartofAccounts

    Public Const ClassId As String = "82d355a1-c1c2-41e9-9c76-d31238769f79"
    Public Const InterfaceId As String = "73d62706-bca0-43ac-942e-712e5844f0fa"
    Public Const EventsId As String = "4a83a5a1-3c51-4ffe-9c43-424d8d3f7c20"

    Private service As EldaTro.COAService.Chart_of_Accounts_Service

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' There is no error handling here, so a setup failure throws. When it returns, the result is
    ''' always True.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean
        service = New EldaTro.COAService.Chart_of_Accounts_Service
        service.Url = url
        service.Credentials = New System.Net.NetworkCredential(user, password, domain)

        Initialise = True
    End Function

    ''' <summary>
    ''' Builds an ADO persisted rowset of code and name for accounts that pass the posting filters,
    ''' optionally narrowed by a text search on number or name.
    ''' </summary>
    Public Function GetAllAsADOXML(Optional ByVal filter As String = "") As String
        Dim sbReturn As New StringBuilder
        With sbReturn
            .AppendLine("<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">")
            .AppendLine("<s:Schema id=""RowsetSchema"">")
            .AppendLine("<s:ElementType name=""row"" content=""eltOnly"" rs:updatable=""false"">")
            .AppendLine("<s:AttributeType name=""CODE_ID"" rs:number=""1"" rs:write=""false"" rs:keycolumn=""true"">")
            .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""20"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
            .AppendLine("</s:AttributeType>")
            .AppendLine("<s:AttributeType name=""DESC"" rs:number=""2"" rs:write=""false"">")
            .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
            .AppendLine("</s:AttributeType>")
            .AppendLine("<s:extends type=""rs:rowbase""/>")
            .AppendLine("</s:ElementType>")
            .AppendLine("</s:Schema>")
            .AppendLine("<rs:data>")

            'Filter for 'Posting' and .Direct_Posting
            Dim filterArray(3) As EldaTro.COAService.Chart_of_Accounts_Filter
            filterArray(0) = New EldaTro.COAService.Chart_of_Accounts_Filter

            filterArray(0).Field = EldaTro.COAService.Chart_of_Accounts_Fields.Account_Type
            filterArray(0).Criteria = "Posting"

            filterArray(1) = New EldaTro.COAService.Chart_of_Accounts_Filter
            filterArray(1).Field = EldaTro.COAService.Chart_of_Accounts_Fields.Direct_Posting

            filterArray(1).Criteria = "Yes"

            Dim accounts() As EldaTro.COAService.Chart_of_Accounts
            If filter <> String.Empty Then
                ' Wrapping the text in asterisks makes the criterion a contains-match, e.g. "40"
                ' becomes "*40*" and matches numbers such as "1400" or "4000".
                filter = "*" & filter & "*"

                filterArray(2) = New EldaTro.COAService.Chart_of_Accounts_Filter
                filterArray(2).Field = EldaTro.COAService.Chart_of_Accounts_Fields.No
                filterArray(2).Criteria = filter
                ' The account number is searched first. Only when no number contains the text is
                ' the same criterion moved to the Name field, so any number match hides name
                ' matches.
                accounts = service.ReadMultiple(filterArray, Nothing, 0)

                If accounts.Length = 0 Then
                    filterArray(2).Field = EldaTro.COAService.Chart_of_Accounts_Fields.Name
                    filterArray(2).Criteria = filter
                    accounts = service.ReadMultiple(filterArray, Nothing, 0)
                End If
            Else
                accounts = service.ReadMultiple(filterArray, Nothing, 0)
            End If

            For Each account As EldaTro.COAService.Chart_of_Accounts In accounts
                .AppendLine(convertTOADOXML(account))
            Next

            .AppendLine("</rs:data>")
            .AppendLine("</xml>")
        End With
        Return sbReturn.ToString

    End Function

    ''' <summary>
    ''' Returns the account name for the code, or an empty string when Read returns Nothing for the
    ''' code.
    ''' </summary>
    Public Function GetDescription(ByVal code As String) As String
        Dim coa As EldaTro.COAService.Chart_of_Accounts = service.Read(code)
        If Not coa Is Nothing Then
            GetDescription = coa.Name
        Else
            GetDescription = String.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns True whenever Create returns, and a record the service rejects raises the service's
    ''' exception instead of returning False.
    ''' </summary>
    Public Function Create(ByVal code As String, ByVal description As String) As Boolean
        Dim coa As New EldaTro.COAService.Chart_of_Accounts
        coa.No = code
        coa.Name = description
        service.Create(coa)
        Return True
    End Function

    ''' <summary>
    ''' Reads the record first, so the object passed to Update is the record as the service returned
    ''' it, with only Name replaced.
    ''' </summary>
    Public Function Update(ByVal code As String, ByVal description As String) As Boolean
        Dim coa As EldaTro.COAService.Chart_of_Accounts = service.Read(code)
        coa.Name = description
        service.Update(coa)
        Return True
    End Function

    ''' <summary>
    ''' Returns False when the code is unknown. Deletion goes by the Key of the record just read,
    ''' not by the code.
    ''' </summary>
    Public Function Delete(ByVal code As String) As Boolean
        Dim coa As EldaTro.COAService.Chart_of_Accounts = service.Read(code)
        If coa Is Nothing Then Return False
        service.Delete(coa.Key)
        Return True
    End Function

    Private Function convertTOADOXML(ByVal c As EldaTro.COAService.Chart_of_Accounts) As String
        ' Both values are HtmlEncoded for use inside quoted attributes, e.g. No "1000" and Name
        ' "Cash & Bank" give <z:row CODE_ID="1000" DESC="Cash &amp; Bank" />.
        Return "<z:row CODE_ID=""" & HtmlEncode(c.No) & """ DESC=""" & HtmlEncode(c.Name) & """ />"
    End Function

End Class
