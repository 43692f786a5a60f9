Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Jobs of the desktop that make System.Data.OleDb objects (the stand-in in
''' stubs/System.Data.OleDb), run in the test driver.
''' </summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub TitleShowsTheSelectedEmployeesSummary()
        Assert.EndsWith("- Alex Taylor (E100) - Active", Drive("Caption")("caption"))
    End Sub

    <Fact>
    Public Sub LinkedEmployeesAreListedEitherWayRound()
        Dim results = Drive("LinkedEmployees")
        Assert.Equal("Sam Jones (E101)", results("linked"))
        Assert.Equal("Alex Taylor (E100)", results("back"))
        Assert.Equal("1 Alex Taylor (E100)", results("both"))
    End Sub

    <Fact>
    Public Sub DiaryReviewShowsTodaysOpenReminders()
        Dim results = Drive("DiaryReview")
        Assert.Equal("1", results("rows"))
        Assert.Equal("Alex Taylor: Probation review", results("reminder"))
        ' Each column once, the row's values in them, the date as the UK writes it.
        Assert.Equal("Name,Description,Due Date", results("columns"))
        Assert.Equal("Alex Taylor,Probation review," & Date.Today.ToString("dd/MM/yyyy"), results("shown"))
    End Sub

    <Fact>
    Public Sub ModuleTreeLeavesOutTheFormsTheAccessRowsDeny()
        Dim results = Drive("FormAccess")
        Assert.Equal("False", results("dataImportCheck"))
        Assert.Equal("False", results("recordLocks"))
    End Sub

    <Fact>
    Public Sub GridLayoutIsSavedForTheQuerysColumnsAndComesBackInAFreshLoad()
        Dim results = Drive("GridSave")
        Assert.Equal("Grid definition saved.", results("message"))
        ' KNOWNAS moved first and widened to 180 pixels (2700 twips), EMP_ID sorted descending by two header clicks.
        Assert.Equal("PNLEMPMST.KNOWNAS 1 2700 N,PNLEMPMST.EMP_ID 2 1500 D,PNLEMPMST.STATUS_ID 3 1500 N", results("saved"))
        Assert.Equal("KNOWNAS 180 None,EMP_ID 100 Descending,STATUS_ID 100 None", results("loaded"))
        Assert.Equal("E101,E100", results("rows"))
    End Sub

End Class
