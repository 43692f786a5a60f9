' Imports the Net2 OEM client and in-house helper modules. TTConnection holds one iNet2, built
' from connection parameters that are read when the "NET2" name is given. iNet2 connects to the
' Net2 server, reads its timesheet parameters and signs in. It then loads Net2 users keyed by a
' configurable personnel field. UpdateTimeSheets queries the earliest and latest clocking per user
' and hands the result as XML to a late-bound PNLEMPTIME object. ProcessTimeSheetRecord turns one
' day's clockings into a timesheet transaction, using the roster to pick the status and pay rate,
' and records each outcome in Report.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.IO
Imports System.Xml
Imports Paxton.Net2.OemClientLibrary
Imports Infragistics2.Win
Imports Infragistics.Win.UltraWinGrid
Imports ADODB
Imports System.Threading.SynchronizationContext
Imports HR.Intranet.Server
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions

''' <summary>
''' Owns the single iNet2 instance; EstalishConnection must run before ProcessTimeSheets, because
''' Net2 stays Nothing until a recognised software name is given.
''' </summary>
Public Class TTConnection


    'VARIABLES
    Private _Net2 As iNet2

    ''' <summary>
    ''' Does no work, so a new instance has no connection until EstalishConnection is called.
    ''' </summary>
    Public Sub New()

    End Sub

    '####################PROPERTY GET/SET#########################

    'NET2 connection
    Public Property Net2 As iNet2
        Get
            Return _Net2
        End Get
        Set(value As iNet2)
            _Net2 = value
        End Set
    End Property

#Region "Public Properties"


#End Region

    ''' <summary>
    ''' The name is upper-cased before matching, so "net2" and "Net2" both select NET2; any other
    ''' name leaves Net2 as it was.
    ''' </summary>
    Public Sub EstalishConnection(ByVal software As String)
        Dim newSoft As String = software.ToUpper
        Select Case newSoft
            Case "NET2"
                ' Building iNet2 connects, reads parameters and authenticates straight away, so
                ' any message boxes from those steps appear here.
                Net2 = New iNet2(GetConDetails("NET2"))
        End Select
    End Sub

    ''' <summary>
    ''' Forwards both period strings and params unchanged to iNet2.UpdateTimeSheets; fails if no
    ''' connection has been established.
    ''' </summary>
    Public Sub ProcessTimeSheets(ByVal startperiod As String, ByVal endperiod As String, ByVal params As String)
        Net2.UpdateTimeSheets(startperiod, endperiod, params)
    End Sub

    ''' <summary>
    ''' The software argument is not used; the same four ADM parameters are read whatever the name,
    ''' under the keys Server, Port, User and Password that iNet2 looks up.
    ''' </summary>
    Private Function GetConDetails(ByVal software As String) As Dictionary(Of String, String)
        Dim ConDetails As New Dictionary(Of String, String)

        ConDetails.Add("Server", gGetParameter("UK", "ADM", "TTSERVER", "", ""))
        ConDetails.Add("Port", gGetParameter("UK", "ADM", "TTPORT", "", ""))
        ConDetails.Add("User", gGetParameter("UK", "ADM", "TTUSER", "", ""))
        ConDetails.Add("Password", gGetParameter("UK", "ADM", "TTPASS", "", ""))

        Return ConDetails
    End Function


#Region "CLASSES"

    ''' ----------------------------------------------------------------
    ''' NET2 class
    ''' ----------------------------------------------------------------
    Public Class iNet2
        ''' <summary>
        ''' Created once by EstablishNet2Client and reused by every query, update and sign-in call.
        ''' </summary>
        Private _Net2Client As OemClient
        ''' <summary>
        ''' Must hold the Server, Port, User and Password keys, because the indexer throws for any
        ''' key that is missing.
        ''' </summary>
        Private _ConDetails As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Private _Operators As IOperators
        ''' <summary>
        ''' Filled from Net2Client.AuthenticateUser; Nothing after that call means the credentials
        ''' were refused.
        ''' </summary>
        Private _MethodList As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        Private _UserSets As IUsers
        ''' <summary>
        ''' Replaced wholesale by LoadUserSets from the client's user list.
        ''' </summary>
        Private _UserList As Dictionary(Of Integer, IUserView) = New Dictionary(Of Integer, IUserView)
        ''' <summary>
        ''' Keyed by the value of the PersonnelField property of each Net2 user; EmployeeExists and
        ''' AmendEmployee look employees up here by EMP_ID.
        ''' </summary>
        Private _DrarovikUserList As Dictionary(Of String, IUserView) = New Dictionary(Of String, IUserView)
        ''' <summary>
        ''' Holds users whose personnel value is an empty string, keyed by a running index converted
        ''' to text, e.g. "0", "1".
        ''' </summary>
        Private _InvalidDrarovikUserList As Dictionary(Of String, IUserView) = New Dictionary(Of String, IUserView)
        ''' <summary>
        ''' Holds the dataset from the most recent UpdateTimeSheets query.
        ''' </summary>
        Private _RawData As DataSet
        Private _PersonnelField As String
        Private _TTType_ID As String
        Private _TTStatus_ID As String
        Private _TTHStatus_ID As String
        Private _TTStandardRate As String
        Private _TTTimeHalfRate As String
        Private _TTDoubleRate As String
        Private _TTHoldOvertime As String

        ''' <summary>
        ''' Counter appended to a Report key when the plain EmpID plus date key is already taken.
        ''' </summary>
        Private _UniqueID As Integer
        ''' <summary>
        ''' One Net2Report per processed timesheet record, keyed by EmpID followed by DateDay.
        ''' </summary>
        Private _Report As Dictionary(Of String, Net2Report) = New Dictionary(Of String, Net2Report)

        Public Property Net2Client() As OEMClient
            Get
                Return _Net2Client
            End Get
            Set(value As OEMClient)
                _Net2Client = value
            End Set
        End Property
        Public Property ConDetails() As Dictionary(Of String, String)
            Get
                Return _ConDetails
            End Get
            Set(value As Dictionary(Of String, String))
                _ConDetails = value
            End Set
        End Property

        Public Property Operators() As IOperators
            Get
                Return _Operators
            End Get
            Set(value As IOperators)
                _Operators = value
            End Set
        End Property

        Public Property MethodList() As Dictionary(Of String, Integer)
            Get
                Return _MethodList
            End Get
            Set(value As Dictionary(Of String, Integer))
                _MethodList = value
            End Set
        End Property
        Public Property UserSets() As IUsers
            Get
                Return _UserSets
            End Get
            Set(value As IUsers)
                _UserSets = value
            End Set
        End Property
        Public Property UserList() As Dictionary(Of Integer, IUserView)
            Get
                Return _UserList
            End Get
            Set(value As Dictionary(Of Integer, IUserView))
                _UserList = value
            End Set
        End Property
        Public Property DrarovikUserList() As Dictionary(Of String, IUserView)
            Get
                Return _DrarovikUserList
            End Get
            Set(value As Dictionary(Of String, IUserView))
                _DrarovikUserList = value
            End Set
        End Property
        Public Property InvalidDrarovikUserList() As Dictionary(Of String, IUserView)
            Get
                Return _InvalidDrarovikUserList
            End Get
            Set(value As Dictionary(Of String, IUserView))
                _InvalidDrarovikUserList = value
            End Set
        End Property
        Public Property RawData() As DataSet
            Get
                Return _RawData
            End Get
            Set(value As DataSet)
                _RawData = value
            End Set
        End Property

        Public Property PersonnelField() As String
            Get
                Return _PersonnelField
            End Get
            Set(value As String)
                _PersonnelField = value
            End Set
        End Property

        Public Property TTType_ID() As String
            Get
                Return _TTType_ID
            End Get
            Set(value As String)
                _TTType_ID = value
            End Set
        End Property
        Public Property TTStatus_ID() As String
            Get
                Return _TTStatus_ID
            End Get
            Set(value As String)
                _TTStatus_ID = value
            End Set
        End Property
        Public Property TTHStatus_ID() As String
            Get
                Return _TTHStatus_ID
            End Get
            Set(value As String)
                _TTHStatus_ID = value
            End Set
        End Property

        Public Property TTStandardRate() As String
            Get
                Return _TTStandardRate
            End Get
            Set(value As String)
                _TTStandardRate = value
            End Set
        End Property
        Public Property TTTimeHalfRate() As String
            Get
                Return _TTTimeHalfRate
            End Get
            Set(value As String)
                _TTTimeHalfRate = value
            End Set
        End Property
        Public Property TTDoubleRate() As String
            Get
                Return _TTDoubleRate
            End Get
            Set(value As String)
                _TTDoubleRate = value
            End Set
        End Property
        Public Property TTHoldOvertime() As String
            Get
                Return _TTHoldOvertime
            End Get
            Set(value As String)
                _TTHoldOvertime = value
            End Set
        End Property


        Private Property UniqueID() As Integer
            Get
                Return _UniqueID
            End Get
            Set(value As Integer)
                _UniqueID = value
            End Set
        End Property

        Public Property Report() As Dictionary(Of String, Net2Report)
            Get
                Return _Report
            End Get
            Set(value As Dictionary(Of String, Net2Report))
                _Report = value
            End Set
        End Property

        ''' <summary>
        ''' The order matters: GetTTParameters must run before AuthenticateUser, because loading
        ''' users reads PersonnelField to build the employee lookup.
        ''' </summary>
        Public Sub New(ByVal con As Dictionary(Of String, String))
            ConDetails = con

            EstablishNet2Client()
            GetTTParameters()
            AuthenticateUser()

            ' Starts the report key suffix at zero for this connection.
            UniqueID = 0

        End Sub

        ''' <summary>
        ''' Reads the ADM parameters and puts in defaults when a value comes back empty. The three
        ''' rate parameters have no default, so an empty rate is passed on as the payroll id.
        ''' </summary>
        Private Sub GetTTParameters()

            PersonnelField = gGetParameter("UK", "ADM", "TTPFIELD", "", "")
            If PersonnelField.Length < 1 Then
                PersonnelField = "Field14_50"
            End If
            TTType_ID = gGetParameter("UK", "ADM", "TTTYPE", "", "")
            If TTType_ID.Length < 1 Then
                TTType_ID = "TSA"
            End If
            TTStatus_ID = gGetParameter("UK", "ADM", "TTPSTAT", "", "")
            If TTStatus_ID.Length < 1 Then
                TTStatus_ID = "P"
            End If

            TTHStatus_ID = gGetParameter("UK", "ADM", "TTHSTAT", "", "")
            If TTHStatus_ID.Length < 1 Then
                TTHStatus_ID = "H"
            End If

            TTStandardRate = gGetParameter("UK", "ADM", "TTSRATE", "", "")

            TTTimeHalfRate = gGetParameter("UK", "ADM", "TTTRATE", "", "")

            TTDoubleRate = gGetParameter("UK", "ADM", "TTDRATE", "", "")

            TTHoldOvertime = gGetParameter("UK", "ADM", "TTHOVT", "", "")
            ' SetStatusHold tests for exactly "YES", so a configured "Yes" or "Y" turns holding
            ' off.
            If TTHoldOvertime.Length < 1 Then
                TTHoldOvertime = "YES"
            End If
        End Sub

        ''' <summary>
        ''' Creates the client only when none exists and loads the operator list once. It returns
        ''' False only when creating a new client leaves a LastErrorMessage, which is shown to the
        ''' user.
        ''' </summary>
        Private Function EstablishNet2Client() As Boolean

            Dim result As Boolean = True

            If Net2Client Is Nothing Then
                ' Server and Port come straight from the ConDetails strings read by
                ' TTConnection.GetConDetails.
                Net2Client = New OemClient(ConDetails("Server"), ConDetails("Port"))
                If Not Net2Client.LastErrorMessage Is Nothing Then
                    gsubMessage(Net2Client.LastErrorMessage, "Issue Creating Net2 Client", MsgBoxStyle.OkOnly)
                    result = False
                ElseIf Operators Is Nothing Then
                    Operators = Net2Client.GetListOfOperators
                End If
            ElseIf Operators Is Nothing Then
                Operators = Net2Client.GetListOfOperators
            End If

            Return result

        End Function

        ''' <summary>
        ''' Passing Nothing for the start period drops the date and clock filters, so every user's
        ''' overall first and last event is grouped.
        ''' </summary>
        Public Sub UpdateTimeSheets()
            UpdateTimeSheets(Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' The endPeriod argument does not take part in the query. The day window comes from
        ''' startPeriod alone, and params is prefixed to the XML handed to ClockingTimes.
        ''' </summary>
        Public Sub UpdateTimeSheets(ByVal startPeriod As String, ByVal endPeriod As String, ByVal params As String)

            Dim RS As New ADODB.Recordset
            Dim strTime As Object = New Object
            Dim strSQL As String
            Dim newArgs As String = ""

            If Net2Client.LastErrorMessage Is Nothing OrElse EstablishNet2Client() Then
                Dim userDict As Dictionary(Of Integer, IUserView) = Operators.UsersDictionary

                ' Builds one row per Net2 user, with the personnel field aliased as EMP_ID and the
                ' earliest and latest event times as dd-MM-yyyy HH:mm:ss text. The LEFT JOIN keeps
                ' events whose user has no UsersEx row, with EMP_ID null.
                strSQL = String.Format("select EventsEx.UserID, UsersEx.{0} as EMP_ID, Format(min(EventsEx.EventTime), 'dd-MM-yyyy HH:mm:ss') as minTime, Format(max(EventsEx.EventTime), 'dd-MM-yyyy HH:mm:ss') as maxTime FROM EventsEx LEFT JOIN UsersEx on EventsEx.UserID = UsersEx.UserID ", PersonnelField)
                Dim strSRS As String = "select * from PNLEMPTIME"
                If Not String.IsNullOrEmpty(startPeriod) Then
                    ' A working day runs from 03:00 on the start date to 02:59:59.999 on the next
                    ' date, so a clock-out at 01:30 counts toward the previous day. Only
                    ' peripherals whose name contains "Clocks" are counted, and the GROUP BY is
                    ' added here because the WHERE must come first.
                    strSQL = strSQL & String.Format(" WHERE EventsEx.PeripheralName LIKE '%Clocks%' AND EventsEx.EventTime BETWEEN '{0} 03:00:00.00' AND '{1} 02:59:59.999' group by EventsEx.UserID, UsersEx.{2}", CDate(startPeriod).ToString("yyyy-MM-dd"), DateAdd("d", 1, CDate(startPeriod).ToString("yyyy-MM-dd")).ToString("yyyy-MM-dd"), PersonnelField)
                    strSRS = strSRS & String.Format(" WHERE START_DATE = '{0}' and END_DATE = '{0}'", CDate(startPeriod).ToString("yyyy-MM-dd"))
                Else
                    ' Without a start period, the GROUP BY is appended with no WHERE clause.
                    strSQL = strSQL & String.Format(" group by EventsEx.UserID, UsersEx.{0}", PersonnelField)
                End If

                ' The query runs on the Net2 server through the OEM client, not through the local
                ' database helpers.
                RawData = Net2Client.QueryDb(strSQL)
                ' gfncOpenClass fills strTime with a late-bound PNLEMPTIME object. If that fails,
                ' the query result is kept in RawData but nothing is processed.
                If gfncOpenClass("PNLEMPTIME", strTime) Then
                    ' The whole dataset is serialised with GetXml and appended directly after
                    ' params, with no separator added.
                    newArgs = RawData.GetXml.ToString
                    strTime.ClockingTimes(params & newArgs)
                End If
            End If

        End Sub

        ''' ----------------------------------------------------------------
        ''' SaveResult
        ''' Routine to update the xml file as required to store the report 
        '''  to the user
        ''' ----------------------------------------------------------------
        Private Sub SaveResult()
            ' Uses the same file name for the existence test and the write, so each run either
            ' extends or creates that one results file.
            If File.Exists(GetXMLFile("TTImportResult.xml")) Then
                AppendXMLFile(GetXMLFile("TTImportResult.xml"))
            Else
                NewXMLFile(GetXMLFile("TTImportResult.xml"))
            End If
        End Sub

        Private Sub AppendXMLFile(ByVal path As String)
            Dim doc As XmlDocument = New XmlDocument()
            doc.Load(path)
            Dim el As XmlElement = doc.CreateElement("ImportAttempt")
            el.SetAttribute("Stamp", DateTime.Now)
            Dim SubEl As XmlElement = doc.CreateElement("Results")

            For Each TREcord In Report
                SubEl = doc.CreateElement("TResult")
            Next

            el.AppendChild(doc.CreateElement("Results"))

        End Sub

        ''' <summary>
        ''' Writes TTResults, then one ImportAttempt stamped with the current time, then Results
        ''' holding one TResult per Report entry. Each TResult carries its six fields in a fixed
        ''' order, and any existing file at path is overwritten.
        ''' </summary>
        Private Sub NewXMLFile(ByVal path As String)
            Dim settings As XmlWriterSettings = New XmlWriterSettings
            settings.Indent = True
            Using writer As XmlWriter = XmlWriter.Create(path, settings)
                writer.WriteStartDocument()
                writer.WriteStartElement("TTResults")
                writer.WriteStartElement("ImportAttempt")
                writer.WriteAttributeString("Stamp", DateTime.Now.ToString("dd-MM-yyy HH:mm:ss"))
                writer.WriteStartElement("Results")

                For Each TRecord In Report
                    writer.WriteStartElement("TResult")
                    writer.WriteElementString("EmpID", TRecord.Value.EmpID)
                    writer.WriteElementString("Net2User", TRecord.Value.Net2User)
                    writer.WriteElementString("PayrollID", TRecord.Value.PayrollID)
                    writer.WriteElementString("TSDate", TRecord.Value.TSDate)
                    writer.WriteElementString("TSStatus", TRecord.Value.TSStatus)
                    writer.WriteElementString("Result", TRecord.Value.Result)
                    writer.WriteEndElement()
                Next
                ' These three calls close Results, ImportAttempt and TTResults in turn, matching
                ' the three start elements above.
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
        End Sub


        ''' <summary>
        ''' The returned path is the file name under C:\temp, e.g. "TTImportResult.xml" gives
        ''' C:\temp\TTImportResult.xml.
        ''' </summary>
        Private Function GetXMLFile(ByVal xfile As String) As String

            Dim xmlFile As New XmlDocument()
            Dim fileName As String

            fileName = New Uri(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)).LocalPath & "\Resources\" & xfile
            fileName = "C:\temp\" & xfile
            Return fileName

        End Function

        ''' <summary>
        ''' Gives an XmlDocument a UTF-8 declaration and an empty TTResult root, then saves it to
        ''' fileName.
        ''' </summary>
        Private Sub CreateNewXML(ByRef xmlFile As XmlDocument, ByVal fileName As String)
            Dim decl As XmlNode = xmlFile.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            xmlFile.AppendChild(decl)
            Dim root As XmlNode = xmlFile.CreateElement("TTResult")
            xmlFile.AppendChild(root)

            xmlFile.Save(fileName)

        End Sub

        ''' <summary>
        ''' ts must contain EmpID, DateDay, StartTime, EndTime, Hours and UserID. With skipCheck
        ''' False the record is always inserted (MODE I); with True an existing same-day record is
        ''' amended. overtime True skips the roster checks and books the record at the
        ''' time-and-a-half rate.
        ''' </summary>
        Private Sub ProcessTimeSheetRecord(ts As Dictionary(Of String, String), ByVal skipCheck As Boolean, Optional overtime As Boolean = False)
            Dim TimeSheetObject As Object = New Object
            Dim args As String = ""
            Dim resultText As String

            If gfncOpenClass("PNLEMPTIME", TimeSheetObject) Then
                resultText = ""

                ' These defaults are only reported, never sent, when the employee is missing or
                ' the day cannot be parsed.
                Dim tPayroll As String = "I"
                Dim tStatus As String = TTStatus_ID

                'check if the ts['EmpID'] is in Drarovik
                If gfncGetDataItemFromSQL("select emp_id from pnlempmst where emp_id = '" & ts("EmpID").Replace("'", "''") & "'", "", "").ToString().Length > 0 Then

                    If Not skipCheck Then
                        gsubAddArgument(args, "MODE", "I")
                    Else
                        Dim seq As String
                        seq = ""
                        ' An empty result means there is no record for that employee on that day,
                        ' so the record is inserted; otherwise the found SEQ_ID is amended.
                        seq = TimeSheetsExists(ts("DateDay"), ts("EmpID"))
                        If seq.Length < 1 Then
                            gsubAddArgument(args, "MODE", "I")
                        Else
                            gsubAddArgument(args, "MODE", "A")
                            gsubAddArgument(args, "SEQ_ID", seq)
                        End If
                    End If

                    Dim tEndDate As Date

                    ' CheckStatusAndPayroll may change ts in place, capping Hours and moving
                    ' EndTime to the roster end. It runs before the arguments are built, so the
                    ' transaction uses the capped values.
                    If overtime Then
                        tPayroll = TTTimeHalfRate
                        tStatus = SetStatusHold()
                    Else
                        'TT has sxepcific rates ST TR DR 
                        CheckStatusAndPayroll(tPayroll, tStatus, ts, TimeSheetObject)
                    End If

                    tEndDate = Nothing

                    ' The times are compared as strings. An end time earlier than the start, e.g.
                    ' start 22:00 and end 06:00, means the shift crossed midnight, so END_DATE
                    ' becomes the next day.
                    If ts("StartTime") > ts("EndTime") Then
                        tEndDate = CDate(DateAdd("d", 1, CDate(ts("DateDay")).ToString("yyyy-MM-dd"))).ToString("yyyy-MM-dd")
                    Else
                        tEndDate = ts("DateDay")
                    End If

                    gsubAddArgument(args, "ERRORS", "Y")
                    gsubAddArgument(args, "EMP_ID", ts("EmpID"))
                    gsubAddArgument(args, "TYPE_ID", TTType_ID)
                    gsubAddArgument(args, "PAYROLL_ID", tPayroll)
                    gsubAddArgument(args, "STATUS_ID", tStatus)
                    gsubAddArgument(args, "DESCRIPTION", "Imported data from Net2")
                    gsubAddArgument(args, "START_DATE", ts("DateDay"))
                    gsubAddArgument(args, "START_TIME", ts("StartTime"))
                    gsubAddArgument(args, "END_DATE", tEndDate)
                    gsubAddArgument(args, "END_TIME", ts("EndTime"))
                    gsubAddArgument(args, "ID_UNITS", ts("Hours"))
                    ' Only records given the hold status carry VARIATION_ID AUTHORISE.
                    If tStatus = TTHStatus_ID Then
                        gsubAddArgument(args, "VARIATION_ID", "AUTHORISE")

                    End If

                    ' Transaction is late bound; its Boolean result only decides the report text.
                    If TimeSheetObject.Transaction(args) = True Then
                        resultText = "Successful"
                    Else
                        resultText = "Error creating new timesheet"
                    End If
                Else
                    ' No transaction is sent, but a report row is still added further down with
                    ' the default payroll and status.
                    resultText = "This user does not exist in Drarovik"
                End If

                'add the report
                Try
                    ' A second record for the same employee and day makes Add throw, and the catch
                    ' stores it under the key with UniqueID appended. The overtime copy is
                    ' reported from inside CheckStatusAndPayroll before its parent, so it takes
                    ' the plain key and the parent row gets the suffixed one.
                    Report.Add(ts("EmpID") & ts("DateDay"), New Net2Report With {.EmpID = ts("EmpID"), .TSStatus = tStatus, .PayrollID = tPayroll, .TSDate = ts("DateDay"), .Net2User = ts("UserID"), .Result = resultText})
                Catch ex As Exception
                    Report.Add(ts("EmpID") & ts("DateDay") & UniqueID, New Net2Report With {.EmpID = ts("EmpID"), .TSStatus = tStatus, .PayrollID = tPayroll, .TSDate = ts("DateDay"), .Net2User = ts("UserID"), .Result = resultText})

                    UniqueID += 1
                End Try

            End If

        End Sub

        ''' <summary>
        ''' Sets payroll and status from the roster and may edit ts. A working day with no clock
        ''' times or no roster is held at the standard rate. A short or late day is held, and a day
        ''' over the roster is capped. A non-rostered day is held at the double rate on Sunday and
        ''' at time-and-a-half otherwise.
        ''' </summary>
        Private Sub CheckStatusAndPayroll(ByRef payroll As String, ByRef status As String, ByRef ts As Dictionary(Of String, String), ByRef TimeSheetObject As Object)

            Dim day As String = ""
            Dim roster As String = ""
            Dim rosterHours As Double = 0.0

            Try
                ' The abbreviated day name follows the current culture and is compared with "Sun"
                ' further down. An unparseable DateDay returns early and leaves the caller's
                ' values unchanged.
                day = CDate(ts("DateDay")).ToString("ddd")

            Catch ex As Exception
                Return
            End Try

            ' roster and rosterHours are read back after this late-bound call, with roster used as
            ' the rostered start time and rosterHours as the shift length; a False result is
            ' treated as a day off.
            If TimeSheetObject.AccessPointDiaryWorkingDay(ts("DateDay"), ts("EmpID"), "", roster, rosterHours) Then
                ' A missing StartTime or EndTime cannot be checked against the roster, so the day
                ' is held at the standard rate.
                If NullValue(ts("StartTime")) Or NullValue(ts("EndTime")) Then
                    status = SetStatusHold()
                    payroll = TTStandardRate
                    Return
                Else
                    ' A working day whose roster is blank, "0" or zero hours is held in the same
                    ' way as missing clock times.
                    If roster = "" Or roster = "0" Or rosterHours = 0 Then
                        status = SetStatusHold()
                        payroll = TTStandardRate
                        Return
                    End If
                    ' The day is held when the start is 3 or more minutes after the roster start,
                    ' or the hours fall short by 0.6 minutes or more. For example, roster 09:00
                    ' for 8 hours with a 09:04 start is held, and 7.5 hours from 09:00 is 30
                    ' minutes short and also held. Clocking in early gives a negative start
                    ' difference, which does not hold the day.
                    If ts("Hours") <= rosterHours Then
                        Dim tsStart As DateTime = DateTime.Parse(ts("StartTime"))
                        Dim rosterStart As DateTime = DateTime.Parse(roster)
                        Dim startDifference As TimeSpan = tsStart.Subtract(rosterStart)
                        Dim difference As Double = (rosterHours - ts("Hours")) * 60
                        If startDifference.TotalMinutes >= 3 Then
                            status = SetStatusHold()
                        ElseIf difference >= 0.6 Then
                            status = SetStatusHold()
                        Else
                            status = TTStatus_ID
                        End If
                        payroll = TTStandardRate
                        Return
                    ElseIf ts("Hours") > rosterHours Then
                        ' Over the roster by more than 15 minutes books the excess as a separate
                        ' overtime record; 15 minutes or less is dropped when Hours is capped
                        ' below. For example, rosterHours 8 and Hours 8.5 gives difference 30, so
                        ' the overtime copy runs from the clock-out time to 30 minutes later with
                        ' Hours set to 0.5.
                        Dim difference As Double = (ts("Hours") - rosterHours) * 60
                        ' The overtime copy is sent with skipCheck False and overtime True, so it
                        ' is always inserted and the recursion stops after one level because the
                        ' roster checks are skipped.
                        If difference > 15 Then

                            Dim tempDictionary As Dictionary(Of String, String) = New Dictionary(Of String, String)(ts)
                            tempDictionary("Hours") = difference / 60
                            tempDictionary("StartTime") = ts("EndTime")
                            tempDictionary("EndTime") = CDate(ts("EndTime")).AddMinutes(difference)
                            ProcessTimeSheetRecord(tempDictionary, False, True)

                        End If
                        ' Capping writes into the caller's dictionary. For a 09:00 roster of 8
                        ' hours, Hours becomes 8 and EndTime becomes 17:00 before the main record
                        ' is built.
                        ts("Hours") = rosterHours
                        ts("EndTime") = CDate(roster).AddHours(rosterHours)
                        payroll = TTStandardRate
                        status = TTStatus_ID
                        Return
                    End If
                End If
            Else
                'DO WE DO ANYTHING ABOUT SUNDAY
                If day = "Sun" Then
                    ' A non-working Sunday uses the double rate and any other non-working day the
                    ' time-and-a-half rate; both are held.
                    payroll = TTDoubleRate
                Else
                    payroll = TTTimeHalfRate
                End If
                status = SetStatusHold()
            End If
        End Sub

        ''' <summary>
        ''' Treats Nothing and the empty string alike as no value.
        ''' </summary>
        Private Function NullValue(ByVal item As String) As Boolean
            Dim result As Boolean
            If item Is Nothing Then
                result = True
            ElseIf item = "" Or item.Length < 1 Or item = String.Empty Then
                result = True
            Else
                result = False
            End If
            Return result
        End Function

        ''' <summary>
        ''' Returns the hold status only when TTHoldOvertime is exactly "YES"; otherwise records
        ''' that would be held get the normal posted status instead.
        ''' </summary>
        Private Function SetStatusHold() As String
            Dim tStatus As String = ""
            If TTHoldOvertime = "YES" Then
                tStatus = TTHStatus_ID
            Else
                tStatus = TTStatus_ID
            End If
            Return tStatus
        End Function

        ''' <summary>
        ''' Looks for a record whose start and end dates are both dayDate for this employee. Nothing
        ''' inputs become empty strings before quoting, and the caller treats an empty result as no
        ''' record.
        ''' </summary>
        Private Function TimeSheetsExists(ByVal dayDate As String, ByVal empId As String) As String

            Dim sql As String = String.Format("select seq_id from pnlemptime where start_date = '{0}' and end_date = '{0}' and emp_id = '{1}'", If(dayDate, "").Replace("'", "''"), If(empId, "").Replace("'", "''"))
            Return gfncGetDataItemFromSQL(sql, "", "")
        End Function

        ''' <summary>
        ''' Returns each distinct Net2 user id from the first column of the result, for the same
        ''' 03:00 to 02:59 window when a start period is given. Unlike UpdateTimeSheets it does not
        ''' filter on the clock name, and it appends the raw dataset XML to a file under C:\temp on
        ''' every call.
        ''' </summary>
        Private Function GetEmployeeList(ByVal startPeriod As String) As List(Of String)
            Dim result As New List(Of String)
            Dim sel As String = "select distinct UserId from EventsEx"
            Dim StaffRead As DataSet

            If Not startPeriod Is Nothing Then
                sel = sel & String.Format(" WHERE EventsEx.EventTime BETWEEN '{0} 03:00:00.00' AND '{1} 02:59:59.999'", CDate(startPeriod).ToString("yyyy-MM-dd"), DateAdd("d", 1, CDate(startPeriod).ToString("yyyy-MM-dd")).ToString("yyyy-MM-dd"))
            End If
            StaffRead = Net2Client.QueryDb(sel)
            File.AppendAllText("C:\temp\StaffDetails.xml", StaffRead.GetXml & vbCrLf)
            For Each row As DataRow In StaffRead.Tables(0).Rows
                result.Add(row(0).ToString())
            Next

            Return result
        End Function

        ''' <summary>
        ''' The configured user must be a key of the operators' users dictionary before sign-in is
        ''' tried. A refused sign-in leaves the user lists unloaded.
        ''' </summary>
        Public Sub AuthenticateUser()

            If Net2Client.LastErrorMessage Is Nothing OrElse EstablishNet2Client() Then

                If Operators.UsersDictionary().ContainsKey(ConDetails("User")) = False Then
                    gsubMessage("This Is Not a valid User for this server", "Issue finding Net2 User", MsgBoxStyle.OkOnly)
                Else
                    MethodList = Net2Client.AuthenticateUser(ConDetails("User"), ConDetails("Password"))
                    If MethodList Is Nothing Then
                        gsubMessage("Invalid credentials", "Access denied to Net2", MsgBoxStyle.OkOnly)
                    Else
                        LoadUserSets()
                    End If

                End If

            End If

        End Sub


        ''' <summary>
        ''' Disposes the data source of any earlier user set, then fetches a fresh set from the
        ''' client and rebuilds both user lookups from it.
        ''' </summary>
        Private Sub LoadUserSets()

            If Not UserSets Is Nothing Then
                UserSets.UsersDataSource.Dispose()
            End If
            UserSets = Nothing
            If UserSets Is Nothing Then
                UserSets = Net2Client.ViewUserRecords()
            End If
            If Not UserSets Is Nothing Then
                UserList = UserSets.UsersList
                UpdateDrarovikUserList()
            End If

        End Sub


        ''' <summary>
        ''' Reads each user's personnel number by reflection, using the property named by
        ''' PersonnelField. If GetProperty finds no such property, or the value is Nothing, the call
        ''' throws and Field14_50 is used instead.
        ''' </summary>
        Private Sub UpdateDrarovikUserList()

            DrarovikUserList.Clear()
            Dim index As Integer = 0
            Dim personnelNumObj As String = Nothing
            For Each User As IUserView In UserList.Values

                personnelNumObj = Nothing
                Dim field As PropertyInfo = User.GetType.GetProperty(PersonnelField)
                Try
                    personnelNumObj = field.GetValue(User, BindingFlags.GetProperty, Nothing, Nothing, CultureInfo.InvariantCulture).ToString()

                Catch ex As Exception
                    If personnelNumObj Is Nothing Then
                        personnelNumObj = User.Field14_50
                    End If


                End Try
                ' Users with no personnel number at all are skipped. Those with an empty one go to
                ' InvalidDrarovikUserList under a running index, and a repeated non-empty number makes
                ' DrarovikUserList.Add throw.
                If personnelNumObj IsNot Nothing Then
                    If personnelNumObj = "" Then
                        Try
                            InvalidDrarovikUserList.Add(index, User)
                        Catch ex As Exception
                            gsubDebug("Exception occurred establishing connection to Net2: " & ex.Message, "", False)
                            gsubDebug("Stack Trace: " & ex.StackTrace, "", False)
                            Throw New Exception("Duplicate personnel number found.")
                        End Try
                        index += 1
                    Else

                        DrarovikUserList.Add(personnelNumObj, User)
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' True only when the EMP_ID is a personnel number in the loaded list with a user object
        ''' behind it.
        ''' </summary>
        Public Function EmployeeExists(ByVal empId As String) As Boolean
            If DrarovikUserList.ContainsKey(empId) AndAlso Not DrarovikUserList(empId) Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The choice between amend and create follows DrarovikUserList as of the last load, so users
        ''' added since then are not seen until the records are reloaded.
        ''' </summary>
        Public Function UpdateEmployee(ByVal args As String) As Boolean
            'see if the employee is already entered in drarovik system
            Dim emp As String = gfncGetArgument(args, "EMP_ID")
            ' EMP_ID is matched against Net2 personnel numbers, not Net2 user ids.
            If EmployeeExists(emp) Then
                Return AmendEmployee(args)
            Else
                Return NewEmployee(args)
            End If
        End Function

        ''' <summary>
        ''' Each of the five mapped arguments overrides the Net2 value only when it is non-empty.
        ''' For example, args with just SURNAME changes the surname and keeps every other field.
        ''' EMP_ID must be in DrarovikUserList, or the indexer throws KeyNotFoundException.
        ''' </summary>
        Private Function AmendEmployee(ByVal args As String) As Boolean
            Dim DrarovikUser As IUserView = DrarovikUserList(gfncGetArgument(args, "EMP_ID"))
            Dim nameField As String
            If String.IsNullOrEmpty(gfncGetArgument(args, "FORENAME")) Then
                nameField = DrarovikUser.FirstName
            Else
                nameField = gfncGetArgument(args, "FORENAME")
            End If

            Dim surNameField As String
            If String.IsNullOrEmpty(gfncGetArgument(args, "SURNAME")) Then
                surNameField = DrarovikUser.Surname
            Else
                surNameField = gfncGetArgument(args, "SURNAME")
            End If

            Dim departmentField As String
            If String.IsNullOrEmpty(gfncGetArgument(args, "PAY_CAT_ID")) Then
                departmentField = DrarovikUser.DepartmentId
            Else
                departmentField = gfncGetArgument(args, "PAY_CAT_ID")
            End If

            Dim startDateField As String
            If String.IsNullOrEmpty(gfncGetArgument(args, "DATE_START")) Then
                startDateField = DrarovikUser.ActivationDate
            Else
                startDateField = gfncGetArgument(args, "DATE_START")
            End If

            Dim endDateField As String
            If String.IsNullOrEmpty(gfncGetArgument(args, "DATE_LEFT")) Then
                endDateField = DrarovikUser.ExpiryDate
            Else
                endDateField = gfncGetArgument(args, "DATE_LEFT")
            End If

            ' These fields have no argument mapping, so they are copied from the current Net2
            ' record so the update leaves them unchanged.
            Dim accessLevelId As Integer = DrarovikUser.AccessLevelId
            Dim middleNames As String = DrarovikUser.MiddleName
            Dim telephone As String = DrarovikUser.Telephone
            Dim doorExtension As String = DrarovikUser.Extension
            Dim fax As String = DrarovikUser.Fax
            Dim pIN As String = DrarovikUser.PIN
            Dim picture As String = DrarovikUser.Picture
            Dim initialOEMDataFields As String() = Nothing

            ' The record is matched by the Net2 UserId of the looked-up user, and the client's
            ' Boolean result is returned as is.
            Return Net2Client.UpdateUserRecord(DrarovikUser.UserId, accessLevelId, departmentField, DrarovikUser.AntiPassbackUser _
                                                 , DrarovikUser.AlarmUser, nameField, middleNames, surNameField, telephone, doorExtension _
                                                 , pIN, picture, startDateField, DrarovikUser.Active, fax, endDateField, initialOEMDataFields)

        End Function

        ''' <summary>
        ''' Creates a Net2 user from the arguments. An empty PAY_CAT_ID falls back to the employee's
        ''' pay category in the local master table. Only a -101 result counts as failure, after
        ''' showing the client's last error message.
        ''' </summary>
        Private Function NewEmployee(ByVal args As String) As Boolean
            Dim status As Boolean = True

            Dim nameField As String = gfncGetArgument(args, "FORENAME")
            Dim surNameField As String = gfncGetArgument(args, "SURNAME")
            Dim departmentField As String = gfncGetArgument(args, "PAY_CAT_ID")
            Dim startDateField As String = gfncGetArgument(args, "DATE_START")
            Dim endDateField As String = gfncGetArgument(args, "DATE_LEFT")
            If departmentField Is Nothing Or departmentField = "" Then
                departmentField = gfncGetDataItemFromSQL(String.Format("Select pay_cat_id from pnlempmst where emp_id = '{0}'", Replace(gfncGetArgument(args, "EMP_ID"), "'", "''")), "", "")
            End If
            Dim initialOEMDataFields As String() = Nothing
            Dim result As Integer = Net2Client.AddNewUser(-1, departmentField, False, False, nameField, Nothing, surNameField, Nothing _
                                                            , Nothing, Nothing, Nothing, startDateField, 0, 0, True, Nothing, endDateField _
                                                            , initialOEMDataFields)
            If result = -101 Then
                gsubMessage(Net2Client.LastErrorMessage, "Error creating new user", MsgBoxStyle.OkOnly)
                status = False
            End If

            Return status
        End Function

#Region "INNER CLASSES"

        ''' <summary>
        ''' One outcome row per processed timesheet record, written out field by field by
        ''' NewXMLFile.
        ''' </summary>
        Public Class Net2Report
            Public Property EmpID As String
            Public Property Net2User As String
            Public Property TSDate As String
            Public Property PayrollID As String
            Public Property TSStatus As String
            Public Property Result As String
        End Class
#End Region
    End Class

#End Region

End Class
