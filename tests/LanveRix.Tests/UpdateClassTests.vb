Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Jobs of the desktop and the shared core that reach the product's VB6 update classes through
''' gfncOpenClass (stand-ins in stubs/GPNOTUO, GPHOLUO, GPADMBO), run in the test driver.
''' </summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub ANewNoteIsNumberedSavedAndReadBack()
        Dim results = Drive("Notes")
        Assert.Equal("Y", results("created"))
        Assert.Equal("True", results("updated"))
        Assert.Equal("Fire drill at 10", results("text"))
    End Sub

    <Fact>
    Public Sub HolidayBalanceIsTheYearsEntitlementLessTheLeaveTaken()
        Dim results = Drive("Holidays")
        Assert.Equal("2026-09-01 28 1 27 202.5", results("balance"))
        Assert.Equal("", results("none"))
    End Sub

    <Fact>
    Public Sub DuplicateQueryCopiesTheQueryAndItsColumns()
        Dim results = Drive("DuplicateQuery")
        Assert.Equal("All staff", results("copy"))
        Assert.Equal("3", results("columns"))
        Assert.Equal("True", results("isNew"))
    End Sub

End Class
