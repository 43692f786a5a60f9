Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

''' <summary>frmLogin's checks (issue 8), on the seeded ADMIN (Selvoza#2026) and application password.</summary>
Public Class LoginTests
    Implements IClassFixture(Of DatabaseFixture)

    Public Sub New(ByVal objFixture As DatabaseFixture)
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "selvoza"
    End Sub

    Private Shared Function Login(ByVal strUser As String, ByVal strPassword As String) As SelvoZa.frmLogin
        Dim frm As New SelvoZa.frmLogin
        Member(frm, "txtUSER_ID").Text = strUser
        Member(frm, "txtPassword").Text = strPassword
        Return frm
    End Function

    <Fact>
    Public Sub OkIsRefusedWithoutALicence()
        Dim frm As SelvoZa.frmLogin = Login("ADMIN", "Selvoza#2026")
        Answer()
        Invoke(frm, "btnOK_Click", Nothing, Nothing)
        Assert.Equal({"Evaluation Period Expired"}, Captions)
    End Sub

    <Fact>
    Public Sub SeededUserIsCheckedAgainstItsSaltedPassword()
        Dim frm As SelvoZa.frmLogin = Login("ADMIN", "wrong")
        Answer()
        Assert.False(Invoke(frm, "IsValidLogin"))
        Assert.Single(Captions)
        Assert.Equal(2, Member(frm, "mintTriesRemaining"))

        Member(frm, "txtPassword").Text = "Selvoza#2026"
        Assert.True(Invoke(frm, "IsValidLogin"))
    End Sub

    <Fact>
    Public Sub EmptyUserIdNeedsTheApplicationPasswordAndOpensTheAdministrator()
        Dim frm As SelvoZa.frmLogin = Login("", "")
        Answer()
        Assert.False(Invoke(frm, "IsValidLogin"))
        Assert.Single(Captions)

        Member(frm, "txtPassword").Text = "Selvoza#App1"
        Assert.False(Invoke(frm, "IsValidLogin"))
        Dim frmAdmin As Form = Application.OpenForms.OfType(Of SelvoZa.frmAdministrator).Single()
        Assert.True(frmAdmin.Visible)
        frmAdmin.Close()
    End Sub

End Class
