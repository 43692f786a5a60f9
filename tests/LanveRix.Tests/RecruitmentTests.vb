Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' The Recruitment module's jobs (issue 20) on the seeded database, each run in the test driver
''' (Driver/Driver.Recruitment.vb) with its screens opened as the desktop opens them.
''' </summary>
Public Class RecruitmentTests

    <Fact>
    Public Sub ModulesTabWithTheRecruitmentTreeStaysResponsive()
        Dim results = DesktopTests.Drive("RecruitmentTree")
        Assert.Equal("2", results("groups"))
    End Sub

    <Fact>
    Public Sub NewVacancyIsSavedAndOneWithoutACodeRefused()
        Dim results = DesktopTests.Drive("VacancyInsert")
        Assert.Equal("Teacher of Art", results("description"))
        Assert.Equal("True", results("closed"))
        Assert.Equal("True", results("refused"))
        Assert.Equal("0", results("stored"))
    End Sub

    <Fact>
    Public Sub VacancyIsAmendedViewedAndDeleted()
        Dim results = DesktopTests.Drive("VacancyAmendViewDelete")
        Assert.Equal("Teacher of Mathematics and Statistics", results("amended"))
        Assert.Equal("Teacher of Mathematics and Statistics 37.50", results("viewed"))
        Assert.Equal("0", results("deleted"))
    End Sub

    <Fact>
    Public Sub CandidateIsAddedAmendedAndDeletedFromTheVacancysGrid()
        Dim results = DesktopTests.Drive("CandidateInsertAmendDelete")
        Assert.Equal("Ben Carter", results("inserted"))
        Assert.Equal("ben.carter@example.org 01904 123456", results("amended"))
        Assert.Equal("Confirm Candidate Deletion", results("confirm"))
        Assert.Equal("0", results("deleted"))
    End Sub

End Class
