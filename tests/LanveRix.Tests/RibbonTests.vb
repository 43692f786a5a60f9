Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>A module list on the Modules tab, by the mouse: its ribbon and its Attachments.</summary>
Public Class RibbonTests

    ''' <summary>
    ''' Each of the three keys reports whether its ribbon item is shown. After Close, the ribbon is
    ''' back on Home and tabDashboard is the page shown.
    ''' </summary>
    <Fact>
    Public Sub AListShowsItsNotesAndAttachmentsAndCloseReturnsToHome()
        Dim results = DesktopTests.Drive("ListRibbonThenClose")
        For Each key As String In {"modulesNotesShow", "modulesNotesEdit", "modulesAttach"}
            Assert.Equal("True", results(key))
        Next
        Assert.Equal("Home", results("ribbon"))
        Assert.Equal("tabDashboard", results("shown"))
    End Sub

    ''' <summary>
    ''' Each of the four row keys gets a caption, a listed count and a caption with the count of one
    ''' added attachment; only three of them have their owner checked.
    ''' </summary>
    <Fact>
    Public Sub AttachmentsAddedOnAVacancyACandidateAndAccidentsAreCountedOnTheRowUnderTheDesktopsOwner()
        Dim results = DesktopTests.Drive("ListAttachments")
        For Each key As String In {"VAC001", "Walker", "Una Reed", "E100"}
            Assert.Equal("Attachments", results(key))
            Assert.Equal("Attachments (1)", results(key & ".caption"))
            Assert.Equal("1", results(key & ".listed"))
        Next
        Assert.Equal("VACANCY", results("VAC001.owner"))
        Assert.Equal("CANDIDATE", results("Walker.owner"))
        Assert.Equal("E100", results("E100.owner"))
    End Sub

End Class
