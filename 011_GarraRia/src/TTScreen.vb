''' <summary>
''' Edits and runs timesheet processing through a TTConnection. On load, stored parameters kept
''' under the "UK"/"ADM" keys fill two groups of text boxes: connection details and processing
''' options. Each group has its own save button that writes its boxes back under the same keys.
''' Running asks for confirmation, builds an XML-style parameter string from the boxes as currently
''' shown, connects, then processes, reporting each stage in lblInfo and enabling the results button
''' only if both steps succeed. The public TTCon property lets a caller replace the connection
''' object before a run.
''' </summary>
Public Class TTScreen

    ''' <summary>
    ''' Created along with the form, so TTCon holds a usable object unless a caller assigns a
    ''' different one.
    ''' </summary>
    Dim _TTCon As New TTConnection
    Public Property TTCon() As TTConnection
        Get
            Return _TTCon
        End Get
        Set(ByVal value As TTConnection)
            _TTCon = value
        End Set
    End Property

    ''' <summary>
    ''' Server details load before general details. Each box shows whatever gGetParameter returns
    ''' for its key.
    ''' </summary>
    Private Sub TTScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadServerDetails()
        LoadGenDetails()
    End Sub

    Private Sub LoadServerDetails()
        txtServer.Text = gGetParameter("UK", "ADM", "TTSERVER", "", "")
        txtPort.Text = gGetParameter("UK", "ADM", "TTPORT", "", "")
        txtUser.Text = gGetParameter("UK", "ADM", "TTUSER", "", "")
        txtUPass.Text = gGetParameter("UK", "ADM", "TTPASS", "", "")
    End Sub

    Private Sub LoadGenDetails()
        txtPField.Text = gGetParameter("UK", "ADM", "TTPFIELD", "", "")
        txtTType.Text = gGetParameter("UK", "ADM", "TTTYPE", "", "")
        txtTTPStat.Text = gGetParameter("UK", "ADM", "TTPSTAT", "", "")
        txtTTHStat.Text = gGetParameter("UK", "ADM", "TTHSTAT", "", "")

        txtSRate.Text = gGetParameter("UK", "ADM", "TTSRATE", "", "")
        txtTRate.Text = gGetParameter("UK", "ADM", "TTTRATE", "", "")
        txtDRate.Text = gGetParameter("UK", "ADM", "TTDRATE", "", "")
        txtTTOvt.Text = gGetParameter("UK", "ADM", "TTHOVT", "", "")
    End Sub

    ''' <summary>
    ''' Saves only the four connection boxes, so edits made to the general boxes are not stored by
    ''' this button.
    ''' </summary>
    Private Sub btnConSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConSave.Click
        gSetParameter("UK", "ADM", "TTSERVER", txtServer.Text)
        gSetParameter("UK", "ADM", "TTPORT", txtPort.Text)
        gSetParameter("UK", "ADM", "TTUSER", txtUser.Text)
        gSetParameter("UK", "ADM", "TTPASS", txtUPass.Text)
    End Sub

    Private Sub btnSaveGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveGen.Click
        gSetParameter("UK", "ADM", "TTPFIELD", txtPField.Text)
        gSetParameter("UK", "ADM", "TTTYPE", txtTType.Text)
        gSetParameter("UK", "ADM", "TTPSTAT", txtTTPStat.Text)
        gSetParameter("UK", "ADM", "TTHSTAT", txtTTHStat.Text)

        gSetParameter("UK", "ADM", "TTSRATE", txtSRate.Text)
        gSetParameter("UK", "ADM", "TTTRATE", txtTRate.Text)
        gSetParameter("UK", "ADM", "TTDRATE", txtDRate.Text)
        gSetParameter("UK", "ADM", "TTHOVT", txtTTOvt.Text)
    End Sub

    ''' <summary>
    ''' Builds one element, for example ("DoubleRate", "2") gives
    ''' "&lt;DoubleRate&gt;2&lt;/DoubleRate&gt;". The value is inserted exactly as typed.
    ''' </summary>
    Private Function GetParameter(ByVal paramName As String, ByVal paramValue As String) As String
        GetParameter = ""
        GetParameter = GetParameter + "<" + paramName + ">" + paramValue + "</" + paramName + ">"
    End Function

    ''' <summary>
    ''' Element names differ from the stored keys: TTPFIELD is sent as EmpIdField and TTHOVT as
    ''' HoldQueries. The values come straight from the text boxes, so edits that were never saved
    ''' are still sent.
    ''' </summary>
    Private Function GetParameters() As String
        GetParameters = ""
        GetParameters = GetParameters + "<Parameters>"
        GetParameters = GetParameters + GetParameter("EmpIdField", txtPField.Text)
        GetParameters = GetParameters + GetParameter("Timesheet", txtTType.Text)
        GetParameters = GetParameters + GetParameter("WorkingFileLive", txtTTPStat.Text)
        GetParameters = GetParameters + GetParameter("WorkingFileHeld", txtTTHStat.Text)

        GetParameters = GetParameters + GetParameter("StandardRate", txtSRate.Text)
        GetParameters = GetParameters + GetParameter("TimeAndHalfRate", txtTRate.Text)
        GetParameters = GetParameters + GetParameter("DoubleRate", txtDRate.Text)
        GetParameters = GetParameters + GetParameter("HoldQueries", txtTTOvt.Text)
        GetParameters = GetParameters + "</Parameters>"
    End Function

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Dim lParams As String

        ' Answering No returns without changing anything.
        If MsgBox("Are you sure you wish to process these timesheets?", MsgBoxStyle.YesNo, "Process Timesheets") = MsgBoxResult.Yes Then
            lParams = GetParameters()
            lblInfo.Text = "Establishing connection to Net2...."

            Try
                ' If the connection fails, the exception text replaces the status and processing
                ' never starts.
                TTCon.EstalishConnection("NET2")
            Catch ex As Exception
                lblInfo.Text = ex.Message
                Exit Sub
            End Try


            lblInfo.Text = "Verifying login credentials...."

            Try
                ' The start date is formatted as day/month/year, while the end period is passed as
                ' raw, unparsed text.
                TTCon.ProcessTimeSheets(dtSPeriod.Value.ToString("dd/MM/yyyy"), txtEPeriod.Text, lParams)
                ' This status is set only after ProcessTimeSheets has returned, and the completion
                ' message overwrites it straight away.
                lblInfo.Text = "Processing timesheets...."
            Catch ex As Exception
                ' Exception details are discarded here, unlike the connection step, and the
                ' results button stays in its previous state.
                lblInfo.Text = "Error creating timesheets"
                Exit Sub
            End Try

            lblInfo.Text = "Process Complete"
            btnResults.Enabled = True
        End If
    End Sub

    Private Sub btnResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResults.Click
        ' Each click opens a separate new TTResult window.
        Dim lResults As New TTResult
        lResults.Show()
    End Sub

    Private Sub DrarovikDate1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtSPeriod.Load

    End Sub
End Class
