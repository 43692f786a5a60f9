' Exposes a COM-visible class that forwards employee, resource-skill and absence data from ADO
' recordsets or argument XML to a remote web service. Initialise must run first: it builds the
' proxy, sets its URL and Windows credentials, and stores it in the service field that every other
' public method calls through. Each forwarding method puts "Error" into an empty message before
' passing message to the service by reference. While a debug marker file exists in c:\temp,
' progress and values are appended to a trace file there.
Option Compare Text
Option Explicit On

Imports ADODB
Imports System.IO
Imports System.Net
Imports System.Security.Principal
Imports System.Text

''' <summary>
''' These three GUIDs fix the COM class, interface and events identities. Changing any of them
''' breaks clients registered against the current values.
''' </summary>
<ComClass(ZendaRio.ClassId, ZendaRio.InterfaceId, ZendaRio.EventsId)> _
Public Class ZendaRio

    Public Const ClassId As String = "3C934A74-D86B-4ede-87A5-51A09E3E3193"
    Public Const InterfaceId As String = "82FC0174-AA8E-4bdc-8EA5-22DBEA0C1832"
    Public Const EventsId As String = "1D5F8B3C-5B3A-4c19-9F67-39E26CA14F57"

    ''' <summary>
    ''' Appends a creation trace only when the debug marker file exists.
    ''' </summary>
    Public Sub New()
        If (My.Computer.FileSystem.FileExists("c:\temp\debug.yes")) Then
            System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", "Creating new ZendaRio class")
        End If

    End Sub

    ''' <summary>
    ''' Set by Initialise. Calling a forwarding method before a successful Initialise raises a
    ''' NullReferenceException, and only CreateAbsenceAsResource catches it.
    ''' </summary>
    Private service As ZALTEMEXWebService.DrarovikSystems

#Region "Wrappers"
    ''' <summary>
    ''' Returns False instead of throwing when the proxy cannot be built or configured. The debug
    ''' flag is read once, before the Try, so the catch block logs under the same setting.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean
        Dim debug As Boolean = False
        If My.Computer.FileSystem.FileExists("c:\temp\debug.yes") Then
            debug = True
        End If

        Try

            If (debug) Then

                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", "Starting Initialise: user:" & user & " domain:" & domain)

            End If

            service = New ZALTEMEXWebService.DrarovikSystems
            service.Url = url

            service.Credentials = New System.Net.NetworkCredential(user, password, domain)

            If (debug) Then
                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", "Initialise Complete")
            End If

            Return True

        Catch e As Exception
            If (debug) Then
                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", "Initialise Exception: " & e.Message)
            End If

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends EMP_ID, ANALYSIS_ID and Q_GRADE from the recordset's current row, so the recordset
    ''' must be positioned on a row that has those fields.
    ''' </summary>
    Public Function CreateOrUpdateResourceSkill(ByVal rsPrimary As Recordset, ByRef message As String) As Boolean

        If (message = String.Empty) Then
            message = "Error"
        End If

        Return service.AddUpdateResourceSkill(rsPrimary.Fields("EMP_ID").Value, rsPrimary.Fields("ANALYSIS_ID").Value, rsPrimary.Fields("Q_GRADE").Value, message)

    End Function

    ''' <summary>
    ''' Uses the same row fields as CreateOrUpdateResourceSkill, minus Q_GRADE.
    ''' </summary>
    Public Function DeleteResourceSkill(ByVal rsPrimary As Recordset, ByRef message As String) As Boolean

        If (message = String.Empty) Then
            message = "Error"
        End If

        Return service.DeleteResourceSkill(rsPrimary.Fields("EMP_ID").Value, rsPrimary.Fields("ANALYSIS_ID").Value, message)

    End Function

    ''' <summary>
    ''' Reads employee fields from argument XML by element name. DATE_START, DATE_LEFT and
    ''' WP_START_DATE are optional: an empty value leaves the date at DateTime.MinValue, which the
    ''' service then receives. A non-empty value goes through CDate, so a date that cannot be parsed
    ''' throws to the caller.
    ''' </summary>
    Public Function CreateEmployeeAsResource(employeeXML As String, ByRef message As String) As Boolean

        Dim ssStartDate As String = DrarovikXML.gfncGetArgument(employeeXML, "DATE_START")
        Dim ssEndDate As String = DrarovikXML.gfncGetArgument(employeeXML, "DATE_LEFT")
        Dim ssWPStartDate As String = DrarovikXML.gfncGetArgument(employeeXML, "WP_START_DATE")

        Dim dtStartDate As DateTime = Nothing
        Dim dtEndDate As DateTime = Nothing
        Dim dtWPStartDate As DateTime = Nothing

        If (ssStartDate <> String.Empty) Then
            dtStartDate = CDate(ssStartDate)
        End If

        If (ssEndDate <> String.Empty) Then
            dtEndDate = CDate(ssEndDate)
        End If

        If (ssWPStartDate <> String.Empty) Then
            dtWPStartDate = CDate(ssWPStartDate)
        End If

        If (message = String.Empty) Then
            message = "Error"
        End If

        Return service.Resource(DrarovikXML.gfncGetArgument(employeeXML, "EMP_ID"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "FORENAME"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "SURNAME"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "HOME_ADD_3"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "JOB_ID"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "DEPT_ID"), _
                                DrarovikXML.gfncGetArgument(employeeXML, "LOC_ID"), _
                                dtStartDate, _
                                dtEndDate, _
                                DrarovikXML.gfncGetArgument(employeeXML, "CAT_ID"), _
                                dtWPStartDate, _
                                message)

    End Function

    ''' <summary>
    ''' Maps the absence type first and rejects rows whose type has no mapping, setting a specific
    ''' message and returning False. Any exception, from field access or from the service call, is
    ''' caught, and the function then also returns False because its result is never assigned on
    ''' that path.
    ''' </summary>
    Public Function CreateAbsenceAsResource(absence As Recordset, ByRef message As String) As Boolean
        Try
            If (message = String.Empty) Then
                message = "Error"
            End If

            ' For example, TYPE_ID " ac " is trimmed and uppercased to AC and maps to L, while X
            ' maps to an empty string. A DBNull TYPE_ID fails conversion to String and lands in
            ' the catch.
            Dim absType As String = fncNAVType(absence.Fields("TYPE_ID").Value)
            If (absType.Length = 0) Then
                message = "Absence type not valid for NAV"
                Exit Function
            End If

            Dim absenceValues As New Text.StringBuilder
            With absenceValues

                .AppendLine("EMP_ID: " & absence.Fields("EMP_ID").Value)
                .AppendLine("SEQ_ID: " & absence.Fields("SEQ_ID").Value)
                .AppendLine("START_DATE: " & absence.Fields("START_DATE").Value)
                .AppendLine("END_DATE: " & absence.Fields("END_DATE").Value)
                .AppendLine("TYPE_ID: " & absType)
                .AppendLine("DUR_HOURS: " & absence.Fields("DUR_HOURS").Value)
            End With

            ' Gathered for the debug trace only, to record the account and URL the service call
            ' uses.
            Dim envUser As String = Environment.UserName
            Dim winIdentity As String = WindowsIdentity.GetCurrent().Name.ToString()

            Dim envValues As New Text.StringBuilder
            With envValues

                .AppendLine("Environment User Name: " & envUser)
                .AppendLine("Windows Identity: & " & winIdentity)
                .AppendLine("URL: " & service.Url)
            End With
            If (My.Computer.FileSystem.FileExists("c:\temp\debug.yes")) Then

                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", absenceValues.ToString)
                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", envValues.ToString)
            End If

            ' Passes the mapped type rather than the raw TYPE_ID, together with the other raw
            ' field values.
            Return service.ResourceAbsence(absence.Fields("EMP_ID").Value,
                                    absence.Fields("SEQ_ID").Value,
                                    absence.Fields("START_DATE").Value,
                                    absence.Fields("END_DATE").Value,
                                    absType,
                                    absence.Fields("DUR_HOURS").Value,
                                    message)
        Catch e As System.Exception
            If (My.Computer.FileSystem.FileExists("c:\temp\debug.yes")) Then
                System.IO.File.AppendAllText("c:\temp\createabsenceasresource.txt", "Exception" & e.Message)

            End If
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Folds source absence codes into three target codes: S for sickness, TR for time off in lieu,
    ''' and L for every other listed code. Anything unlisted maps to an empty string, which
    ''' CreateAbsenceAsResource treats as invalid.
    ''' </summary>
    Private Function fncNAVType(ByVal strAbsType As String) As String
        Select Case UCase(Trim(strAbsType))
            Case "A" 'Accident (with no day lost)
                Return "L"
            Case "AC" 'Accident with day lost
                Return "L"
            Case "C" 'Time Off for Carers
                Return "L"
            Case "E" 'Eye Test (not glasses)
                Return "L"
            Case "F" 'Flexi (Time off in lieu)
                Return "L"
            Case "H" 'Medical or Dental
                Return "L"
            Case "J" 'Jury Service
                Return "L"
            Case "L" 'Leave (Annual)
                Return "L"
            Case "ST" 'Strike / Work Dispute
                Return "L"
            Case "S" 'Sickness
                Return "S"
            Case "T" 'Training
                Return "L"
            Case "TR" 'Time off taken in-lieu
                Return "TR"
            Case "U" 'Unauthorised Leave
                Return "L"
            Case Else
                Return ""
        End Select

    End Function
End Class
