Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The jobs that reach the VB6 update classes opened by gfncOpenClass (issue 15).</summary>
Partial Module Driver

    ''' <summary>A new note is numbered and saved empty, then given its text and read back (NOTES).</summary>
    Private Sub Notes()
        Dim noteId As String = HRGlobalFunctions.gfncNotes(String.Empty)
        Result("created", HRDataFunctions.strDataExists("select SEQ_ID from ADMNOTE where SEQ_ID = '" & noteId & "'", ""))
        Result("updated", HRGlobalFunctions.gfncUpdateNoteText(noteId, "Fire drill at 10  "))
        Result("text", HRGlobalFunctions.gfncNoteText(noteId))
    End Sub

    ''' <summary>The holiday balance of an employee for the balance sync (HOLIDAYS).</summary>
    Private Sub Holidays()
        Dim balance = New HolidaysData("E100", "", "").ExtractData(True)(0)
        Result("start", balance.hol_start_date)
        Result("total", balance.days_tot_year)
        Result("taken", balance.days_tkn_year)
        Result("balance", balance.days_bal_year & "/" & balance.hours_bal_year)
        Result("none", New HolidaysData("E101", "", "").ExtractData(True) Is Nothing)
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
    End Sub

End Module
