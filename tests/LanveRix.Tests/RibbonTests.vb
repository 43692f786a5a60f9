Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>A module list on the Modules tab, by the mouse: its ribbon (issue 45) and its Attachments (issue 44).</summary>
Public Class RibbonTests

    <Fact>
    Public Sub AListShowsItsNotesAndAttachmentsAndCloseReturnsToHome()
        Dim results = DesktopTests.Drive("ListRibbonThenClose")
        For Each key As String In {"modulesNotesShow", "modulesNotesEdit", "modulesAttach"}
            Assert.Equal("True", results(key))
        Next
        Assert.Equal("Home", results("ribbon"))
        Assert.Equal("tabDashboard", results("shown"))
    End Sub

    <Fact>
    Public Sub AttachmentsOpenOnAVacancyACandidateAndAVisitorsAccident()
        Dim results = DesktopTests.Drive("ListAttachments")
        For Each key As String In {"VAC001", "Walker", "Una Reed"}
            Assert.Equal("Attachments", results(key))
        Next
    End Sub

End Class
