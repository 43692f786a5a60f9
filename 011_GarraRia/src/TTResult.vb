''' <summary>
''' Shows the recorded results of import attempts. On load it reads TTImportResult.xml from a
''' Resources folder beside the assembly and turns each ImportAttempt element into a
''' Net2ImportResult. Each attempt is stored in resultsCollection under its stamp text, and the same
''' texts fill cboResults, so the selected item works as the dictionary key. Each selection binds
''' that attempt's reports to grdResult.
''' </summary>
Public Class TTResult

    ''' <summary>
    ''' One attempt holds its stamp and one report per TResult element. The constructor creates the
    ''' list so the loader can Add to it at once.
    ''' </summary>
    Private Class Net2ImportResult

        Public Property ImportStamp As Date

        Public Property Net2Report As List(Of TTConnection.iNet2.Net2Report)
            Get
                Return _Net2Report
            End Get
            Set(value As List(Of TTConnection.iNet2.Net2Report))
                _Net2Report = value
            End Set
        End Property

        Private _Net2Report As List(Of TTConnection.iNet2.Net2Report)

        Public Sub New()
            Me.Net2Report = New List(Of TTConnection.iNet2.Net2Report)()
        End Sub

    End Class

    Dim results As Xml.XmlDocument

    Dim resultsCollection As New Dictionary(Of String, Net2ImportResult)

    Private Sub TTResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim dates As List(Of String) = New List(Of String)

        results = GetXMLFile("TTImportResult.xml")

        If LoadFileIntoCollection(results, dates) Then
            cboResults.DataSource = dates
            If dates.Count > 0 Then
                cboResults.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts Object so both an attribute and a selected element can be passed. A missing node
    ''' becomes an empty string instead of a null reference.
    ''' </summary>
    Private Function CheckNullNode(item As Object) As String
        
        If item Is Nothing Then
            Return String.Empty
        Else
            Dim node As Xml.XmlNode = item
            
            If node.InnerText IsNot Nothing Then
                Return node.InnerText.ToString()
            Else
                Return String.Empty
            End If
        End If
        
    End Function

    ''' <summary>
    ''' Any exception stops the whole load, shows a message and returns False. This includes a stamp
    ''' that does not convert to Date and a repeated stamp rejected by Dictionary.Add. The caller
    ''' then leaves the combo unbound.
    ''' </summary>
    Private Function LoadFileIntoCollection(ByRef temp As Xml.XmlDocument, ByRef time As List(Of String)) As Boolean

        Try

            Dim Attempts As Xml.XmlNodeList = temp.SelectNodes("TTResults/ImportAttempt")

            For Each a As Xml.XmlNode In Attempts
                Dim RecordImportAttempt = New Net2ImportResult()
                ' The text is converted to Date here and back to String for both the list item and
                ' the dictionary key, so those two always match.
                RecordImportAttempt.ImportStamp = CheckNullNode(a.Attributes("Stamp"))

                For Each x As Xml.XmlNode In a.SelectNodes("Results/TResult")
                    Dim report As TTConnection.iNet2.Net2Report = New TTConnection.iNet2.Net2Report()

                    report.EmpID = CheckNullNode(x.SelectSingleNode("EmpID"))
                    report.Net2User = CheckNullNode(x.SelectSingleNode("Net2User"))
                    report.PayrollID = CheckNullNode(x.SelectSingleNode("PayrollID"))
                    report.TSDate = CheckNullNode(x.SelectSingleNode("TSDate"))
                    report.TSStatus = CheckNullNode(x.SelectSingleNode("TSStatus"))
                    report.Result = CheckNullNode(x.SelectSingleNode("Result"))

                    RecordImportAttempt.Net2Report.Add(report)
                Next

                time.Add(RecordImportAttempt.ImportStamp)
                resultsCollection.Add(RecordImportAttempt.ImportStamp, RecordImportAttempt)
            Next

        Catch ex As Exception
            gsubMessage("Could not read import results: " & ex.Message, "Drarovik HR", MsgBoxStyle.OkOnly)
            Return False
        End Try

        Return True

    End Function

    Private Function GetXMLFile(xfile As String) As Xml.XmlDocument

        Dim XMLFile As New Xml.XmlDocument
        Dim File As String

        ' CodeBase is a file URI, so its directory part goes through Uri.LocalPath to become a
        ' normal path.
        File = New Uri(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.CodeBase)).LocalPath & "\Resources\" & xfile

        ' If the file exists but cannot be parsed, the empty document is returned. Only
        ' DataVault.xml reports that failure.
        If IO.File.Exists(File) = True Then

            Try
                XMLFile.Load(File)
            Catch ex As Exception
                If xfile = "DataVault.xml" Then
                    gsubMessage("Could not locate file " & xfile, "Drarovik HR", MsgBoxStyle.OkOnly)
                End If
            End Try

        Else

            ' Only the results file is created when missing. Its folder is created first because
            ' Save needs it to exist.
            If xfile = "TTImportResult.xml" Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(File))
                CreateNewXML(XMLFile, File)
            End If
            
        End If

        Return XMLFile

    End Function

    Private Sub CreateNewXML(ByRef xmlFile As Xml.XmlDocument, fileName As String)

        Dim declaration As System.Xml.XmlNode = xmlFile.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xmlFile.AppendChild(declaration)

        ' The new root is TTResult with no children, so a newly created file yields no
        ' ImportAttempt nodes and the combo stays empty.
        Dim payroll As System.Xml.XmlNode = xmlFile.CreateElement("TTResult")
        xmlFile.AppendChild(payroll)

        xmlFile.Save(fileName)

    End Sub

    Private Sub LoadData(report As Net2ImportResult)

        Dim source As DataTable = New DataTable()

        source.Columns.Add("EmpID", GetType(String))
        source.Columns.Add("Net2User", GetType(String))
        source.Columns.Add("TSDate", GetType(String))
        source.Columns.Add("PayrollID", GetType(String))
        source.Columns.Add("TSStatus", GetType(String))
        source.Columns.Add("Result", GetType(String))

        For Each r In report.Net2Report
            Dim dr As DataRow = source.NewRow()

            dr("EmpID") = r.EmpID
            dr("Net2User") = r.Net2User
            dr("TSDate") = r.TSDate
            dr("PayrollID") = r.PayrollID
            dr("TSStatus") = r.TSStatus
            dr("Result") = r.Result

            source.Rows.Add(dr)

        Next

        ' Binding a new table replaces whatever the previous selection showed.
        grdResult.DataSource = source

        grdResult.Refresh()

    End Sub

    Private Sub cboResults_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResults.SelectedIndexChanged

        ' SelectedItem is one of the stamp strings added during load, which makes it a key of
        ' resultsCollection.
        LoadData(resultsCollection(cboResults.SelectedItem))

    End Sub
End Class
