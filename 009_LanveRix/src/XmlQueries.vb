Imports System.IO
Imports System.Text.RegularExpressions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables

''' <summary>
''' Wraps a late-bound XML interface: each public call builds one &lt;Arguments&gt; document with a
''' REQUEST name and named arguments, sends it through Request and returns or picks from the reply.
''' All calls share one builder, so calls must not interleave and each must begin a fresh request
''' before adding arguments.
''' </summary>
Public Class XmlQueries
    ''' <summary>
    ''' Late-bound COM object created from its ProgID in the constructor; its OpenObject and
    ''' XMLRequest are called on every Request.
    ''' </summary>
    Private mXmlInterface As Object
    ''' <summary>
    ''' Passed to OpenObject before each request, not only once.
    ''' </summary>
    Private mEnvironment As Object
    ''' <summary>
    ''' Builder for the request being assembled; StartRequest, UpdateRecord(xmlData) and
    ''' DeleteRecord(xmlData) each replace it, discarding any earlier unsent arguments.
    ''' </summary>
    Private mXmlString As Text.StringBuilder
    ''' <summary>
    ''' Holds the ERROR argument of the most recent reply only; each Request overwrites it.
    ''' </summary>
    Private mLastError As String
    ''' <summary>
    ''' When set, each request and reply are appended to a text file.
    ''' </summary>
    Private mDebug As Boolean

    Public Sub New(environment As Object)
        mXmlInterface = CreateObject("GPADMBO.XMLInterface", "")
        mEnvironment = environment
    End Sub

    ''' <summary>
    ''' Replaces the builder, so arguments left over from an earlier request are dropped.
    ''' </summary>
    Private Sub StartRequest(ByRef request As String)
        mXmlString = New Text.StringBuilder
        mXmlString.Append("<Arguments>")
        AddRequestArg("REQUEST", request)
    End Sub

    Private Sub AddRequestArg(ByRef name As String, ByRef value As String)
        ' Only the value is escaped, so "A&B" is written as A&amp;B; the name goes in as is and
        ' must already be a valid element name.
        mXmlString.Append("<" & name & ">" & System.Security.SecurityElement.Escape(value) & "</" & name & ">")
    End Sub

    Private Sub EndRequest()
        mXmlString.Append("</Arguments>")
    End Sub

    ''' <summary>
    ''' Closes, sends and cleans one request; every public method that talks to the interface ends
    ''' here.
    ''' </summary>
    Private Function Request() As String
        Dim response As String
        Dim cleanResponse As String
        Dim pattern As String

        ' Closes <Arguments> on whatever the builder holds, including text passed in raw by the
        ' xmlData overloads.
        EndRequest()
        response = mXmlString.ToString()

        If mDebug Then File.AppendAllText("C:\temp\DesktopV2-XMLREQ.txt", "<XMLREQUEST>" & response & "</XMLREQUEST>" & vbNewLine)
        mXmlInterface.OpenObject(mEnvironment)

        ' The same variable is used as request and reply: a late-bound call passes a plain
        ' variable by reference, and the code reads response afterwards as the reply.
        mXmlInterface.XMLRequest(response)

        If mDebug Then File.AppendAllText("C:\temp\DesktopV2-XMLREQ.txt", "<XMLRESPONSE>" & response & "</XMLRESPONSE>" & vbNewLine)

        ' Strips characters 0x00 to 0x08, 0x0B, 0x0C and 0x0E to 0x1F; tab (0x09), line feed
        ' (0x0A) and carriage return (0x0D) are kept.
        pattern = "[\x00-\x08\x0B-\x0C\x0E-\x1F]" 'remove control characters but allow newline & carriage return

        ' Replace runs only when a match exists, so a clean reply is returned unchanged.
        If Regex.IsMatch(response, pattern, RegexOptions.IgnoreCase) = True Then
            cleanResponse = Regex.Replace(response, pattern, String.Empty)
        Else
            cleanResponse = response
        End If

        ' Read after cleaning, so GetLastError reflects only this call.
        mLastError = gfncGetArgument(cleanResponse, "ERROR")

        Return cleanResponse
    End Function

    ''' <summary>
    ''' Asks for cross-references of all given fields in one FEATURES request, then reads each
    ''' field's list from the reply argument named field &amp; "_LIST".
    ''' </summary>
    Public Function FieldsXRefs(ByVal entity As String, ByVal fields() As String) As Dictionary(Of String, String)
        Dim collection As New Dictionary(Of String, String)
        Dim response As String
        Dim xRefs As String
        Dim fieldXRefs As String

        StartRequest("FEATURES")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("CAPTIONS", "N")
        AddRequestArg("XREFS", "Y")
        AddRequestArg("MASTER_LISTS", "N")
        AddRequestArg("FIELD_LIST", String.Join(",", fields))
        response = Request()

        xRefs = String.Empty

        For Each f In fields
            fieldXRefs = gfncGetArgument(response, f & "_LIST")
            ' Fields with an empty list are left out of the result rather than stored as empty
            ' entries.
            If fieldXRefs <> String.Empty Then
                ' A field named twice in fields would make Add throw on its second non-empty list.
                collection.Add(f, fieldXRefs)
            End If
        Next

        Return collection
    End Function

    ''' <summary>
    ''' Single-field form of FieldsXRefs; a missing key means the field had no list and yields an
    ''' empty string.
    ''' </summary>
    Public Function FieldXRefs(ByVal entity As String, ByVal field As String) As String
        Dim collection As Dictionary(Of String, String)

        collection = FieldsXRefs(entity, {field})

        If collection.ContainsKey(field) Then
            Return collection(field)
        End If

        Return String.Empty
    End Function


    ''' <summary>
    ''' The employee id and field list are sent only when non-empty.
    ''' </summary>
    Public Function RetrieveRecord(ByVal entity As String, ByVal sequenceId As String, Optional ByVal employeeId As String = "", Optional ByVal fieldList As String = "") As String
        StartRequest("RECORD")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("SEQ_ID", sequenceId)
        If employeeId <> String.Empty Then AddRequestArg("EMP_ID", employeeId)
        If fieldList <> String.Empty Then AddRequestArg("FIELD_LIST", fieldList)
        Return Request()
    End Function

    ''' <summary>
    ''' Request still appends the closing &lt;/Arguments&gt;, so xmlData must end before that tag.
    ''' </summary>
    Public Function UpdateRecord(ByVal xmlData As String) As String
        'Assumes xml data is a complete request xml.
        mXmlString = New Text.StringBuilder
        mXmlString.Append(xmlData)
        Return Request()
    End Function

    ''' <summary>
    ''' MODE A with values appended unescaped, so values must already be well-formed argument
    ''' elements.
    ''' </summary>
    Public Function UpdateRecord(ByVal entity As String, ByVal sequenceId As String, ByVal values As String) As String
        StartRequest("UPDATES")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("SEQ_ID", sequenceId)
        AddRequestArg("MODE", "A")
        mXmlString.Append(values)
        Return Request()
    End Function

    ''' <summary>
    ''' Same rule as UpdateRecord(xmlData): the closing &lt;/Arguments&gt; is appended by Request.
    ''' </summary>
    Public Function DeleteRecord(ByVal xmlData As String) As String
        'Assumes xml data is a complete request xml.
        mXmlString = New Text.StringBuilder
        mXmlString.Append(xmlData)
        Return Request()
    End Function

    ''' <summary>
    ''' MODE D; the authorisation level is sent as "0" unless given.
    ''' </summary>
    Public Function DeleteRecord(ByVal entity As String, ByVal sequenceId As String, Optional ByVal authLevel As String = "0") As String
        StartRequest("UPDATES")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("SEQ_ID", sequenceId)
        AddRequestArg("MODE", "D")
        AddRequestArg("AUTH_LEVEL", authLevel)
        Return Request()
    End Function


    ''' <summary>
    ''' Reply is ignored; callers check GetLastError for failure.
    ''' </summary>
    Public Sub QueryGroupDelete(ByVal groupId As String)
        StartRequest("QUERY_GROUPS")
        AddRequestArg("CODE_ID", groupId)
        AddRequestArg("MODE", "D")
        Request()
    End Sub

    Public Function QueryGroupUpdate(ByVal groupId As String, ByVal groupName As String) As String
        StartRequest("QUERY_GROUPS")
        AddRequestArg("CODE_ID", groupId)
        AddRequestArg("DESCRIPTION", groupName)
        ' An empty group id sends MODE I, any other id sends MODE A; either way the CODE_ID read
        ' from the reply is returned.
        If groupId = String.Empty Then
            AddRequestArg("MODE", "I")
        Else
            AddRequestArg("MODE", "A")
        End If
        Return gfncGetArgument(Request(), "CODE_ID")
    End Function

    Public Function QueryList(ByVal user As String, Optional ByVal QueryType As String = "Q") As String
        'If user = ME then don't return queries created by myself (loaded initially)
        'If user = NOTME, return only queries created by myself (loaded on events)
        If user = "ME" Then
            StartRequest("QUERYLIST")
        ElseIf user = "NOTME" Then
            StartRequest("QUERYLISTNOTME")
        Else
            ' Thrown before StartRequest, so the builder is left untouched.
            Throw New ArgumentException("QueryList: Invalid parameter '" & user & "'")
        End If
        AddRequestArg("GETALL_OVERRIDE", "Y")
        AddRequestArg("WIN_APP", "Y")
        ' Defaults to "Q" when no type is given.
        AddRequestArg("MODE", QueryType)
        Return Request()
    End Function


    Public Function QueryById(ByVal queryId As String) As String
        StartRequest("QUERY")
        AddRequestArg("QUERY_ID", queryId)
        Return Request()
    End Function

    Public Function QueryByEntity(ByVal entity As String, ByVal type As String) As String
        StartRequest("QUERY")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("QUERYTYPE", type)
        Return Request()
    End Function

    ''' <summary>
    ''' Unlike QueryByEntity this uses ENTITY_ID for the entity and adds a single field, condition
    ''' and value clause.
    ''' </summary>
    Public Function QueryByEntityWithClause(ByVal entity As String, ByVal type As String, ByVal fieldId As String, ByVal condition As String, ByVal value As String) As String
        StartRequest("RESET_QUERY_SELECT")
        AddRequestArg("ENTITY_ID", entity)
        AddRequestArg("QUERYTYPE", type)
        AddRequestArg("FIELD_ID", fieldId)
        AddRequestArg("QUERY_FUNCTION", condition)
        AddRequestArg("QUERY_VALUE", value)
        Return Request()
    End Function


    Public Sub QueryDeleteById(ByVal queryId As String)
        StartRequest("DELETE_QUERY_DEF")
        AddRequestArg("QUERY_ID", queryId)
        Request()
    End Sub

    Public Function QueryGetDef(ByVal queryId As String) As String
        StartRequest("GET_QUERY_DEF")
        AddRequestArg("QUERY_ID", queryId)
        Return Request()
    End Function

    ''' <summary>
    ''' Group, name and XML are sent only when non-empty; xmlUpdate is wrapped in XML_DATA without
    ''' escaping so it travels as markup.
    ''' </summary>
    Public Function QuerySaveDef(ByVal queryId As String, ByVal queryGroup As String, ByVal queryName As String, ByVal xmlUpdate As String) As Boolean
        StartRequest("SAVE_QUERY_DEF")
        AddRequestArg("QUERY_ID", queryId)
        If queryGroup <> String.Empty Then AddRequestArg("QUERY_GROUP", queryGroup)
        If queryName <> String.Empty Then AddRequestArg("DESCRIPTION", queryName)
        If xmlUpdate <> String.Empty Then mXmlString.Append("<XML_DATA>" & xmlUpdate & "</XML_DATA>")
        Request()
        ' True only when the reply's ERROR argument came back empty.
        Return (GetLastError() = String.Empty)
    End Function


    Public Function QueryIsEditable(ByVal queryId As String) As Boolean
        'allow_edit_select	only present if edit permission exists
        'allow_edit_where	only present if edit permission exists

        'QUERY_GROUP = STD
        'ALLOW_EDIT_SELECT = Y
        'ALLOW_EDIT_WHERE = Y
        'XML_DATA =
        '<Arguments>
        '<REQUEST>GET_QUERY_DEF</REQUEST>
        '<QUERY_ID>SCHLOC</QUERY_ID>
        '<QUERY_GROUP>STD</QUERY_GROUP>
        '<XML_DATA>
        '<Dates/>
        '<Joins>
        '<Join Entity="PNLEMPSC"/>
        '</Joins>
        '<Sorts>
        '<Sort Field="PNLEMPSC.STARTDATE" Ascending="1"/>
        '</Sorts>
        '<Where/>
        '<Select>
        '<Select Field="PNLEMPMST.PR_EMP_REFNO"/>
        '<Select Field="PNLEMPSC.STARTDATE"/>
        '<Select Field="PNLEMPSC.FULL_TIME_EQUIV"/>
        '</Select>
        '</XML_DATA>
        '</Arguments>

        Dim allowEditSel As String
        Dim allowEditWhere As String
        Dim response As String

        ' HEADERS_ONLY limits the reply to header arguments such as the edit flags.
        StartRequest("GET_QUERY_DEF")
        AddRequestArg("QUERY_ID", queryId)
        AddRequestArg("HEADERS_ONLY", "Y")
        response = Request()
        allowEditSel = gfncGetArgument(response, "ALLOW_EDIT_WHERE")
        allowEditWhere = gfncGetArgument(response, "ALLOW_EDIT_SELECT")

        ' Editable when either flag is "Y", so the two flag reads can be swapped without changing
        ' the result.
        Return (allowEditSel = "Y" OrElse allowEditWhere = "Y")

    End Function

    Public Function QueryException(ByVal employeeQuery As String, ByVal checkQuery As String, ByVal displayCheckQuery As String) As String
        StartRequest("EXCEPTIONS")
        AddRequestArg("EMP_QUERY", employeeQuery)
        AddRequestArg("CHECK_QUERY", checkQuery)
        AddRequestArg("DISPLAY_CHECK_QUERY", displayCheckQuery)
        Return Request()
    End Function


    Public Function QueryExportList(ByVal queryId As String) As String
        StartRequest("GET_QUERY_EXPORT_LIST")
        AddRequestArg("QUERY_ID", queryId)
        Return Request()
    End Function

    Public Function QueryExport(ByVal queryId As String, ByVal exportId As String) As String
        StartRequest("GET_QUERY_EXPORT")
        AddRequestArg("QUERY_ID", queryId)
        AddRequestArg("EXPORT_REFERENCE", exportId)
        Return Request()
    End Function

    ''' <summary>
    ''' Returns the export reference used, which is the new one when none was passed in.
    ''' </summary>
    Public Function QueryExportSave(ByVal queryId As String, ByVal exportId As String, ByVal description As String, ByVal csvFile As String, ByVal outputFile As String) As String

        'If Export Id is blank, only update the sequence, otherwise update or create a new export.
        If exportId = String.Empty Then exportId = QueryExportNew(queryId)

        StartRequest("SAVE_QUERY_EXPORT")
        AddRequestArg("QUERY_ID", queryId)
        AddRequestArg("EXPORT_REFERENCE", exportId)

        AddRequestArg("DESCRIPTION", description)
        AddRequestArg("CREATE_FILE", csvFile)
        AddRequestArg("DOCUMENT_NAME", outputFile)
        Request()

        Return exportId

    End Function


    Public Sub QueryExportDelete(ByVal queryId As String, ByVal exportId As String)
        StartRequest("DELETE_QUERY_EXPORT")
        AddRequestArg("QUERY_ID", queryId)
        AddRequestArg("EXPORT_REFERENCE", exportId)
        Request()
    End Sub

    ''' <summary>
    ''' Returns only the EXPORT_REFERENCE argument of the reply.
    ''' </summary>
    Private Function QueryExportNew(ByVal queryId As String) As String
        StartRequest("NEW_QUERY_EXPORT")
        AddRequestArg("QUERY_ID", queryId)
        Return gfncGetArgument(Request(), "EXPORT_REFERENCE")
    End Function

    Public Function EmployeesList() As String
        StartRequest("EMP_LIST")
        Return Request()
    End Function

    ''' <summary>
    ''' Reads the given fields of one employee's PNLEMPMST record via a WEBCARD request.
    ''' </summary>
    Public Function EmployeeSummaryFieldList(ByVal employeeId As String, ByVal fieldList As String) As String
        StartRequest("WEBCARD")
        AddRequestArg("ACTIVITY", "PNLEMPMST")
        AddRequestArg("CAPTIONS", "N")
        AddRequestArg("EMP_ID", employeeId)
        AddRequestArg("FIELD_LIST", fieldList)
        Return Request()
    End Function

    ''' <summary>
    ''' Unlike the two-argument form, selects the record through a query and sequence id with a
    ''' RECORD request.
    ''' </summary>
    Public Function EmployeeSummaryFieldList(ByVal queryId As String, ByVal sequenceId As String, ByVal fieldList As String) As String
        StartRequest("RECORD")
        AddRequestArg("QUERY_ID", queryId)
        AddRequestArg("SEQ_ID", sequenceId)
        AddRequestArg("FIELD_LIST", fieldList)
        Return Request()
    End Function

    Public Function GetDiary(ByVal empId As String, ByVal startDate As DateTime, ByVal endDate As DateTime) As String
        StartRequest("DIARY")
        AddRequestArg("EMP_ID", empId)
        ' ToString uses the current culture's date format, so the text sent depends on machine
        ' settings.
        AddRequestArg("START_DATE", startDate.ToString())
        AddRequestArg("END_DATE", endDate.ToString())
        AddRequestArg("SHOW_TRAINING", "Y")
        AddRequestArg("SHOW_ABSENCE", "Y")
        AddRequestArg("SHOW_LEAVE", "Y")
        AddRequestArg("SHOW_NON_WORKING_DAYS", "N")
        ' Only the XML_DATA part of the reply is returned, not the full response.
        Return gfncGetArgument(Request(), "XML_DATA")
    End Function

    Public Function GetFormName(ByVal entity As String) As String
        StartRequest("GET_FORM_NAME")
        AddRequestArg("ACTIVITY", entity)
        Return gfncGetArgument(Request(), "FORM_NAME")
    End Function

    Private Function GetNotes(ByVal entity As String, ByVal sequenceId As String) As String
        StartRequest("GET_NOTES")
        AddRequestArg("ACTIVITY", entity)
        AddRequestArg("SEQ_ID", sequenceId)
        Return Request()
    End Function

    ''' <summary>
    ''' Each call sends its own GET_NOTES request; reading both id and text costs two round trips.
    ''' </summary>
    Public Function GetNoteId(ByVal entity As String, ByVal sequenceId As String) As String
        Return gfncGetArgument(GetNotes(entity, sequenceId), "NOTE_ID")
    End Function

    Public Function GetNoteText(ByVal entity As String, ByVal sequenceId As String) As String
        Return gfncGetArgument(GetNotes(entity, sequenceId), "NOTE_TEXT")
    End Function

    Public Function RecordExists(ByVal entity As String, ByVal primaryKey As String, ByVal primaryValue As String) As Boolean
        Dim sql As String
        Dim response As String
        Dim node As Xml.XPath.XPathNavigator

        ' Single quotes in the value are doubled to stay inside the SQL literal, so O'Neil is sent
        ' as 'O''Neil'; rows are also limited to the current variation.
        sql = "select COUNT(" & primaryKey & ") as COUNT " &
              "  from " & entity &
              " where " & primaryKey & " = '" & Replace(primaryValue, "'", "''") & "'" &
              " and variation_id = '" & VARIATION_ID() & "' "

        response = SqlRequest(sql)
        node = GetADODBXMLData(response, False)

        ' No node in the reply counts as no record.
        If node Is Nothing Then Return False

        ' COUNT comes back as an attribute of the returned row and is converted with CInt, so a
        ' non-numeric value would throw.
        Return (CInt(node.GetAttribute("COUNT", String.Empty)) >= 1)

    End Function

    Public Function GetRecord(ByVal entity As String, ByVal primaryKey As String, ByVal primaryValue As String) As String
        Dim sql As String

        ' Unlike RecordExists, no variation filter is added, and only the XML_DATA part of the
        ' reply is returned.
        sql = "select * from " & entity & " where " & primaryKey & " = '" & Replace(primaryValue, "'", "''") & "' "
        Return gfncGetArgument(SqlRequest(sql), "XML_DATA")

    End Function

    ''' <summary>
    ''' Sends the SQL text as an ordinary escaped argument and returns the full cleaned reply.
    ''' </summary>
    Public Function SqlRequest(ByVal sql As String) As String
        StartRequest("SQL")
        AddRequestArg("SQL", sql)
        Return Request()
    End Function

    ''' <summary>
    ''' Empty after a call whose reply had no ERROR argument; overwritten by the next request.
    ''' </summary>
    Public Function GetLastError() As String
        Return mLastError
    End Function

    Public Property Debug() As Boolean
        Get
            Return mDebug
        End Get
        Set(ByVal value As Boolean)
            mDebug = value
        End Set
    End Property


End Class
