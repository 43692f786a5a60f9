Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports JSMessage

''' <summary>JSMessage's dialogs as JSMsg and the unhandled-error handler open them, and JSDesktopV1's menu.</summary>
Public Class MessageAndMenuTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' Each test runs with the environment's user code set to ADMIN.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
        GarraRia.GlobalEnvironment.mobjEnvironment.UserCode = "ADMIN"
    End Sub

    <Fact>
    Public Sub EachKindOfMessageHasItsButtonsAndTexts()
        ' Each JSMsg call shows its dialog modally, so the step is queued first. btnControl1
        ' closes the file-not-found error with OK.
        Answer(Click("btnControl1"))
        Dim dlgError = JSMsg(ErrorCode.ErrorCodes.FileNotFound)
        Assert.Equal({"Error - File not Found"}, Captions)
        Assert.Equal(DialogResult.OK, dlgError.DialogResult)

        Answer(Click("btnControl1"))
        ' An alert shows the given text as its content, under the error code's fixed heading.
        Dim dlgAlert = JSMsg(ErrorCode.ErrorCodes.BlankMandatoryField, "Enter a name.")
        Assert.Equal("Enter a name.", Member(dlgAlert, "lblContent").Text)
        Assert.Equal("You have not filled in a mandatory field.", Member(dlgAlert, "lblHeading").Text)

        Answer(Click("btnControl1"))
        Assert.Equal(DialogResult.OK, JSMsg(ErrorCode.ErrorCodes.GeneralInfo, title:="Saved").DialogResult)
        Assert.Equal({"Saved"}, Captions)

        ' For a confirmation, btnControl2 answers Yes and btnControl1 answers No.
        Answer(Click("btnControl2"))
        Assert.Equal(DialogResult.Yes, JSMsg(ErrorCode.ErrorCodes.ConfirmChanges).DialogResult)
        Answer(Click("btnControl1"))
        Assert.Equal(DialogResult.No, JSMsg(ErrorCode.ErrorCodes.ConfirmChanges).DialogResult)
    End Sub

    <Fact>
    Public Sub UnhandledErrorReportOffersRecovery()
        Answer(Click("btnRecover"))
        ' The unhandled-error dialog's btnRecover closes it with Retry.
        Assert.Equal(DialogResult.Retry, New JSMessage.jsMessageUnhandle(Me, New InvalidOperationException("boom")).ShowDialog())
    End Sub

    <Fact>
    Public Sub MenuIsBuiltFromTheUsersQueryList()
        Using frm As New JSDesktopV1.frmMain
            ' The form is shown so that its load runs. The STD group's first item then carries the
            ' query's text and a key naming GarraRia.frmGrid.
            frm.Show()
            Dim bbr As Janus.Windows.ButtonBar.ButtonBar = Member(frm, "bbrMenu")
            Assert.Equal("Standard", bbr.Groups("STD").Text)
            Assert.Equal("All staff", bbr.Groups("STD").Items(0).Text)
            Assert.Equal("GarraRia.frmGrid.1001...X", bbr.Groups("STD").Items(0).Key)
        End Using
    End Sub

    <Fact>
    Public Sub QuestionHeadingGrowsToItsText()
        Answer(Click("btnControl2"))
        Dim lbl As Label = Member(JSMsg(ErrorCode.ErrorCodes.ConfirmChanges), "lblHeading")
        ' The heading label must be at least as tall as its text measured with word wrap at the
        ' label's width, so a long question is not cut off.
        Assert.True(lbl.Height >= TextRenderer.MeasureText(lbl.Text, lbl.Font, New Drawing.Size(lbl.Width, Integer.MaxValue), TextFormatFlags.WordBreak).Height)
    End Sub

End Class
