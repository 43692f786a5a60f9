' Form that holds the argument string and report settings for showing a Crystal report, opened
' maximised over its parent. fncGetData decides whether report data must be loaded. For the DB
' data method it loads nothing. Otherwise it checks the report file and reads a persisted
' recordset from ReportData.xml in the folder that SetTempPath stores.
Partial Public Class frmCrystalReportViewer

    Private Const REPORT_SETTINGS_FILE As String = "ReportSettings.xml"
    ''' <summary>
    ''' Read from the folder in mstrTempPath, so SetTempPath must run before fncGetData.
    ''' </summary>
    Private Const REPORT_DATA_FILE As String = "ReportData.xml"
    Private _args As String

    Private mrsData As ADODB.Recordset
    Private mbolenableParameterPrompting As Boolean
    Private mstrTempPath As String
    Private mstrREPORT_PATH As String
    Private mstrREPORT_NUMBER As String
    Private mstrTITLE As String
    Private mstrUSER As String
    Private mstrHEADER_1 As String
    Private mstrHEADER_2 As String
    Private mstrHEADER_3 As String
    Private mstrCOMPANY As String
    Private mstrPRINTER As String
    Private mintORIENTATION As Integer
    Private mstrIMAGE_LOCATION As String
    Private mstrDataMethod As String
    Private mbolIncludeImage As Boolean
    Private crSubReport As Object
    Private crTables As Object
    Private crTable As Object

    Public Sub New(args As String)

        InitializeComponent()
        BringToFront()
        CenterToParent()
        WindowState = FormWindowState.Maximized
        _args = args
        InitialiseCrystalReportViewer()

    End Sub

    Private Sub frmCrystalReportViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub InitialiseCrystalReportViewer()

    End Sub

    Private Sub SetTempPath()
        mstrTempPath = System.IO.Path.GetTempPath
    End Sub

    Private Function fncGetData() As Boolean

        ' DB returns success at once, without checking the report path or loading mrsData.
        If mstrDataMethod = "DB" Then
            fncGetData = True
            Exit Function
        End If

        If Not gfncFileExists(mstrREPORT_PATH) Then
            ' A blank path fails silently; only a named but missing file shows a message.
            If mstrREPORT_PATH <> "" Then
                MessageBox.Show("Could not open report : " & Trim(mstrREPORT_PATH) & ".", "Reporting")
            End If
            fncGetData = False
            Exit Function
        End If

        mrsData = New ADODB.Recordset
        ' True is returned even if the loader gives Nothing, so mrsData can be Nothing when the
        ' data file is missing or unreadable.
        mrsData = gfncLoadRsFromXML(mstrTempPath & "\" & REPORT_DATA_FILE)

        fncGetData = True

    End Function

    Private Sub subCreateReport()
    End Sub

    Private Sub subAddReportImage()
    End Sub

    Private Sub subSetupParameters()
    End Sub

    Private Sub subSetupPrinter()
    End Sub
End Class
