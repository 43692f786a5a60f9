Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Jobs of the desktop that make System.Data.OleDb objects (issue 14: the stand-in in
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
    End Sub

    <Fact>
    Public Sub DiaryReviewShowsTodaysOpenReminders()
        Dim results = Drive("DiaryReview")
        Assert.Equal("1", results("rows"))
        Assert.Equal("Alex Taylor: Probation review", results("reminder"))
    End Sub

    <Fact>
    Public Sub ModuleTreeLeavesOutTheFormsTheAccessRowsDeny()
        Dim results = Drive("FormAccess")
        Assert.Equal("False", results("dataImportCheck"))
        Assert.Equal("False", results("recordLocks"))
    End Sub

    <Fact>
    Public Sub GridLayoutIsSavedForTheQuerysColumns()
        Assert.Equal("Grid definition saved.", Drive("GridSave")("message"))
    End Sub

End Class
