Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Text typed by a user into the accident screen, saved from the desktop
''' (Driver/Driver.Typing.vb); the vacancy's, the candidate's and the contract's boxes are typed into
''' in RecruitmentFromDesktop and ContractNewFromDesktop.
''' </summary>
Public Class TypingTests

    <Fact>
    Public Sub AccidentNameAndAddressAreTypedAndSaved()
        Dim results = DesktopTests.Drive("TypedAccident")
        Assert.Equal("Sid Visitor", results("typed"))
        Assert.Equal("Sid Visitor, 3 Mill Lane Selby", results("saved"))
    End Sub

End Class
