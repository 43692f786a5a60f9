Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Public Module InfragisticsGridFunctions

    ''' <summary>
    ''' Opens the recruitment stage change (frmMPNL312) for the candidates selected in a PNLCAND
    ''' grid (the active row when none is selected), with the same arguments the vacancy screen
    ''' sends: VACANCY_ID, CHANGE, CAND_ID (several as a comma list, then MULTI) and SUMMARY.
    ''' </summary>
    Public Sub subStageChange(ByVal grid As UltraGrid, ByVal strSummary As String)
        Dim lstRows As New List(Of UltraGridRow)
        For Each objRow As UltraGridRow In grid.Selected.Rows
            lstRows.Add(objRow)
        Next
        If lstRows.Count = 0 AndAlso grid.ActiveRow IsNot Nothing Then lstRows.Add(grid.ActiveRow)
        If lstRows.Count = 0 Then Exit Sub

        Dim strVacancyId As String = Trim(String.Empty & lstRows(0).GetCellValue("VACANCY_ID"))
        Dim strCandIds As String = String.Join(",", lstRows.Select(Function(r) Trim(String.Empty & r.GetCellValue("SEQ_ID"))).Where(Function(s) s <> String.Empty))
        Dim strArguments As String = String.Empty
        If lstRows.Count > 1 Then gsubAddArgument(strArguments, "MULTI", "Y")
        gsubAddArgument(strArguments, "VACANCY_ID", strVacancyId)
        gsubAddArgument(strArguments, "CHANGE", "CANDIDATE")
        gsubAddArgument(strArguments, "CAND_ID", strCandIds)
        gsubAddArgument(strArguments, "SUMMARY", strSummary)
        HREnvFunctions.gsubLaunch("frmMPNL312", 1, strArguments)
    End Sub

End Module
