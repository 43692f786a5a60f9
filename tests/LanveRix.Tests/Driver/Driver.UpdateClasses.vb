Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The jobs that reach the VB6 update classes opened by gfncOpenClass.</summary>
Partial Module Driver

    ''' <summary>A new note is numbered and saved empty, then given its text and read back (NOTES).</summary>
    Private Sub Notes()
        Dim noteId As String = HRGlobalFunctions.gfncNotes(String.Empty)
        Result("created", HRDataFunctions.strDataExists("select SEQ_ID from ADMNOTE where SEQ_ID = '" & noteId & "'", ""))
        Result("updated", HRGlobalFunctions.gfncUpdateNoteText(noteId, "Fire drill at 10  "))
        Result("text", HRGlobalFunctions.gfncNoteText(noteId))
    End Sub

    ''' <summary>The holiday balance sync of an employee (HOLIDAYS) and of one with no holiday year.</summary>
    Private Sub Holidays()
        Call New HolidaysData("E100", "", "").SyncData()
        Call New HolidaysData("E101", "", "").SyncData()
        Dim sql As String = "select concat(HOL_START_DATE, ' ', DAYS_TOT_YEAR, ' ', DAYS_TKN_YEAR, ' ', DAYS_BAL_YEAR, ' ', HOURS_BAL_YEAR) from PNLEMPHOLBAL where VARIATION_ID = 'SELV' and EMP_ID = '<EMP>'"
        Result("balance", HRDataFunctions.gfncGetDataItemFromSQL(sql.Replace("<EMP>", "E100"), "", ""))
        Result("none", HRDataFunctions.gfncGetDataItemFromSQL(sql.Replace("<EMP>", "E101"), "", ""))
    End Sub

    ''' <summary>Duplicate Query from a saved query's menu in the queries bar (HRQUERY).</summary>
    Private Sub DuplicateQuery()
        Run(desktop, "PopulateQueriesExplorerBar", Xml.QueryList("ME", "Q"))
        Dim bar As UltraExplorerBar = Member(desktop, "queriesExplorerBar")
        Dim menu As ContextMenu = Run(desktop, "BuildExplorerBarItemContextMenu", New ContextMenu, bar.Groups("STD ADMIN").Items("1001"))
        menu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = "Duplicate Query").PerformClick()
        Dim copy As UltraExplorerBarItem = bar.Groups("STD ADMIN").Items(bar.Groups("STD ADMIN").Items("1001").Index + 1)
        Result("copy", copy.Text)
        Result("columns", HRDataFunctions.gfncGetDataItemFromSQL("select count(*) from ADMGRIDD where CODE_ID = '" & copy.Key & "' and USER_ID = 'ADMIN'", "", ""))
        Result("isNew", copy.Key <> "1001")
        ' The copy goes again, so the query lists of the other jobs stay as seeded.
        Xml.QueryDeleteById(copy.Key)
    End Sub

End Module
