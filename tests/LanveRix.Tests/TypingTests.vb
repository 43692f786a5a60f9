Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Text typed by a user (issue 43) into the accident, vacancy, candidate and session contract
''' screens, each saved from the desktop (Driver/Driver.Typing.vb).
''' </summary>
Public Class TypingTests

    <Fact>
    Public Sub AccidentNameAndAddressAreTypedAndSaved()
        Dim results = DesktopTests.Drive("TypedAccident")
        Assert.Equal("Sid Visitor", results("typed"))
        Assert.Equal("Sid Visitor, 3 Mill Lane Selby", results("saved"))
    End Sub

    <Fact>
    Public Sub VacancyCodeTitleAndCandidateNameAndAddressAreTypedAndSavedAndHoursRefuseALetter()
        Dim results = DesktopTests.Drive("TypedVacancyAndCandidate")
        Assert.Equal("R5V1, Head of Art, 3", results("vacancyTyped"))
        Assert.Equal("R5V1, Head of Art, 3.00000", results("vacancy"))
        Assert.Equal("Rowe", results("candidateTyped"))
        Assert.Equal("Rae Rowe, 7 Dale Road", results("candidate"))
    End Sub

    <Fact>
    Public Sub SessionContractDescriptionIsTypedAndSaved()
        Assert.Equal("Tuesday life drawing", DesktopTests.Drive("TypedContract")("contract"))
    End Sub

End Class
