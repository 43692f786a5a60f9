Option Strict Off
Option Explicit On

''' <summary>
''' General ledger accounts of the finance database (the DYNAMICS connection): account numbers
''' in GL00105 (ACTNUMST), descriptions in GL00100 (ACTDESCR), joined on ACTINDX. A user's GL
''' code filters (ADMGENFR.GEN_CODE_FILTER, "*" and "?" as wildcards) limit the accounts offered.
''' </summary>
Partial Public Module HRDataFunctions

    Private Const GL_SQL As String = "select rtrim(GL00105.ACTNUMST) as ACTNUMST, rtrim(GL00100.ACTDESCR) as ACTDESCR from GL00105 inner join GL00100 on GL00100.ACTINDX = GL00105.ACTINDX"

    ''' <summary>A GL code as stored: trimmed and upper-cased.</summary>
    Public Function gfncFormatGLCode(ByVal strCode As String) As String
        Return UCase(Trim(String.Empty & strCode))
    End Function

    ''' <summary>The description of a GL account; "" when the account is not there.</summary>
    Public Function gfncGetGLDesc(ByVal strCode As String, Optional ByVal strConnection As String = "DYNAMICS") As String
        If strConnection = String.Empty Then strConnection = "DYNAMICS"
        Dim rsData As ADODB.Recordset = Nothing
        Try
            rsData = gfncExecute(GL_SQL & " where GL00105.ACTNUMST = ?", strConnection, gfncFormatGLCode(strCode))
            Return If(rsData.EOF, String.Empty, String.Empty & gfncGetValue(rsData.Fields("ACTDESCR")))
        Catch ex As Exception
            gsubDebug("gfncGetGLDesc: " & ex.Message)
            Return String.Empty
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a GL account among those their filters allow; the chosen code, or the
    ''' code passed in when nothing is chosen.
    ''' </summary>
    Public Function gfncGLBrowser(ByVal strCode As String) As String
        Dim lstFilters As New List(Of String)
        Dim dsFilters As DataSet = Nothing
        If gfncEnquiryDataSet("select GEN_CODE_FILTER from ADMGENFR where VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' and USER_ID = '" & Replace(USER_ID(), "'", "''") & "'", dsFilters) Then
            lstFilters.AddRange(dsFilters.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) UCase(Trim(r(0).ToString))))
        End If
        Dim dsAccounts As DataSet = Nothing
        If Not gfncEnquiryDataSet(GL_SQL & " order by GL00105.ACTNUMST", dsAccounts, "DYNAMICS") Then Return strCode

        Using frmBrowse As New Form, lstAccounts As New ListBox, cmdOK As New Button
            frmBrowse.Text = "General Ledger Codes"
            frmBrowse.StartPosition = FormStartPosition.CenterParent
            lstAccounts.Dock = DockStyle.Fill
            cmdOK.Text = "&OK"
            cmdOK.Dock = DockStyle.Bottom
            cmdOK.DialogResult = DialogResult.OK
            frmBrowse.AcceptButton = cmdOK
            frmBrowse.Controls.Add(lstAccounts)
            frmBrowse.Controls.Add(cmdOK)
            For Each drAccount As DataRow In dsAccounts.Tables(0).Rows
                Dim strAccount As String = UCase(drAccount("ACTNUMST").ToString)
                If lstFilters.Count = 0 OrElse lstFilters.Any(Function(f) strAccount Like f) Then
                    lstAccounts.Items.Add(New EvriMex(strAccount, strAccount & " - " & drAccount("ACTDESCR").ToString))
                End If
            Next
            If frmBrowse.ShowDialog() = DialogResult.OK AndAlso lstAccounts.SelectedItem IsNot Nothing Then
                Return DirectCast(lstAccounts.SelectedItem, EvriMex).Key.ToString
            End If
        End Using
        Return strCode
    End Function

End Module
