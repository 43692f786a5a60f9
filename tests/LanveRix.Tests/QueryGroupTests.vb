Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' The Queries bar's groups on the seeded database, each job run in the test driver
''' (Driver/Driver.QueryGroups.vb) behind the licence check.
''' </summary>
Public Class QueryGroupTests

    <Fact>
    Public Sub AQueryDroppedOnAnotherGroupsHeaderMovesToThatGroup()
        Dim results = DesktopTests.Drive("QueryToOtherGroup")
        Assert.Equal("Move", results("effect"))
        Assert.Equal("All staff", results("listed"))
        Assert.Equal("G002", results("stored"))
        Assert.Equal("All staff", results("reloaded"))
        Assert.Equal("", results("standard"))
    End Sub

    <Fact>
    Public Sub AQueryDroppedOnTheReportingServicesHeaderKeepsItsGroup()
        Dim results = DesktopTests.Drive("QueryToReportingServices")
        Assert.Equal("All staff", results("listed"))
        Assert.Equal("STD", results("stored"))
        Assert.Equal("All staff", results("reloaded"))
    End Sub

End Class
