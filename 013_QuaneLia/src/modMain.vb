Imports GarraRia
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRGlobalVariables
Imports Janus.Windows.GridEX

''' <summary>
''' The recruitment screens' shared list, grid and message helpers.
''' </summary>
Module modMain

    ''' <summary>
    ''' The desktop window that gfncCustomMessageBox is handed (and does not use): none, in place of
    ''' the Windows user32 call, which Mono does not have.
    ''' </summary>
    Public Function GetDesktopWindow() As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>Fills a list from a query whose first two columns are the code and the text.</summary>
    Public Sub gsubPopulateDDLFromSQL(ByVal ctlList As ListControl, ByVal strSQL As String, Optional ByVal strConnection As String = "", Optional ByVal bolBlank As Boolean = True, Optional ByVal bolSort As Boolean = False)
        Dim dsData As DataSet = Nothing
        Dim vntData(,) As Object = Nothing
        If gfncEnquiryDataSet(strSQL, dsData, strConnection) AndAlso dsData.Tables(0).Rows.Count > 0 Then
            ReDim vntData(dsData.Tables(0).Rows.Count - 1, 1)
            For intRow As Integer = 0 To dsData.Tables(0).Rows.Count - 1
                vntData(intRow, 0) = dsData.Tables(0).Rows(intRow)(0)
                vntData(intRow, 1) = dsData.Tables(0).Rows(intRow)(1)
            Next
        End If
        gsubPopulateDDLFromArray(ctlList, vntData, bolBlank, bolSort)
    End Sub

    ''' <summary>Fills a list with the stages of a vacancy (PNLVACST), described from PNLSTAGES.</summary>
    Public Sub gsubPopulateStages(ByVal ctlList As ListControl, ByVal strVacancyId As String, Optional ByVal bolBlank As Boolean = True)
        gsubPopulateDDLFromSQL(ctlList, "SELECT PNLVACST.STAGE_ID, PNLSTAGES.DESCRIPTION FROM PNLVACST LEFT JOIN PNLSTAGES ON (PNLSTAGES.VARIATION_ID = PNLVACST.VARIATION_ID AND PNLSTAGES.CODE_ID = PNLVACST.STAGE_ID) WHERE PNLVACST.VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' AND PNLVACST.VACANCY_ID = '" & Replace(strVacancyId, "'", "''") & "' ORDER BY PNLVACST.SEQ_ID", "", bolBlank, False)
    End Sub

    ''' <summary>The codes of the table a field refers to, as a two-column array for gsubPopulateDDLFromArray.</summary>
    Public Function gfncGetFKList(ByVal strEntity As String, ByVal strField As String, Optional ByVal bolDescription As Boolean = True, Optional ByVal strWhere As String = "") As Object
        Dim strTable As String = gfncGetFKTable(strEntity, strField)
        If strTable = String.Empty Then Return Nothing
        Dim strSQL As String = "SELECT CODE_ID, " & If(bolDescription, "DESCRIPTION", "CODE_ID") & " FROM " & strTable & " WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'"
        If strWhere <> String.Empty Then strSQL &= " AND (" & strWhere & ")"
        Dim dsData As DataSet = Nothing
        If Not gfncEnquiryDataSet(strSQL & " ORDER BY CODE_ID", dsData) OrElse dsData.Tables(0).Rows.Count = 0 Then Return Nothing
        Dim vntData(dsData.Tables(0).Rows.Count - 1, 1) As Object
        For intRow As Integer = 0 To dsData.Tables(0).Rows.Count - 1
            vntData(intRow, 0) = dsData.Tables(0).Rows(intRow)(0)
            vntData(intRow, 1) = dsData.Tables(0).Rows(intRow)(1)
        Next
        Return vntData
    End Function

    ''' <summary>
    ''' Fills a grid with the interviews (PNLVACINT) of a vacancy, of one candidate when one is given.
    ''' </summary>
    Public Function gfncInterviewGrid(ByVal strVacancyId As String, ByVal strCandidateId As String, ByVal gexGrid As GridEX) As Boolean
        Dim strSQL As String = "SELECT SEQ_ID, CANDIDATE_ID, STAGE_ID, IV_DATE, INT_START_TIME, INT_END_TIME, INTERVIEWER_ID, LOCATION_ID FROM PNLVACINT WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' AND VACANCY_ID = '" & Replace(strVacancyId, "'", "''") & "'"
        If strCandidateId <> String.Empty Then strSQL &= " AND CANDIDATE_ID = " & Val(strCandidateId)
        Dim dsData As DataSet = Nothing
        If Not gfncEnquiryDataSet(strSQL & " ORDER BY IV_DATE, INT_START_TIME", dsData) Then Return False
        gexGrid.DataSource = dsData.Tables(0)
        gexGrid.RetrieveStructure()
        gsubPrepareGrid(gexGrid, "PNLVACINT")
        Return True
    End Function

    ''' <summary>Shows and orders a grid's columns as its saved grid definition (ADMGRIDD) sets them.</summary>
    Public Sub gsubLoadGrid(ByVal gexGrid As GridEX, ByVal strGridId As String)
        If String.IsNullOrEmpty(strGridId) Then Exit Sub
        Dim dsData As DataSet = Nothing
        If Not gfncEnquiryDataSet("SELECT ITEM_ID, INCLUDE_YN, COLUMN_POSITION FROM ADMGRIDD WHERE USER_ID = '" & Replace(USER_ID(), "'", "''") & "' AND CODE_ID = '" & Replace(strGridId, "'", "''") & "' ORDER BY COLUMN_POSITION", dsData) Then Exit Sub
        For Each drItem As DataRow In dsData.Tables(0).Rows
            Dim intIndex As Integer = gfncColumnIndex(gexGrid, drItem("ITEM_ID").ToString)
            If intIndex >= 0 Then gexGrid.RootTable.Columns(intIndex).Visible = (drItem("INCLUDE_YN").ToString <> "N")
        Next
    End Sub

    ''' <summary>
    ''' Asks a question with three buttons of the caller's captions: the first answers Yes, the
    ''' second No, the third Cancel.
    ''' </summary>
    Public Function gfncCustomMessageBox(ByVal hwndOwner As IntPtr, ByVal hwndDesktop As IntPtr, ByVal strTitle As String, ByVal strMessage As String, ByVal strButton1 As String, ByVal strButton2 As String, ByVal strButton3 As String) As DialogResult
        Using frmBox As New Form With {.Text = strTitle, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ClientSize = New Size(330, 100)}
            frmBox.Controls.Add(New Label With {.Text = strMessage, .Location = New Point(10, 10), .Size = New Size(310, 40)})
            Dim intLeft As Integer = 10
            For Each objButton In {New Button With {.Text = strButton1, .DialogResult = DialogResult.Yes}, New Button With {.Text = strButton2, .DialogResult = DialogResult.No}, New Button With {.Text = strButton3, .DialogResult = DialogResult.Cancel}}
                objButton.SetBounds(intLeft, 60, 100, 25)
                frmBox.Controls.Add(objButton)
                intLeft += 105
            Next
            frmBox.CancelButton = frmBox.Controls(3)
            Return frmBox.ShowDialog(Control.FromHandle(hwndOwner))
        End Using
    End Function

End Module
