Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports JSMessage

''' <summary>JSMessage's dialogs as JSMsg and the unhandled-error handler open them, and JSDesktopV1's menu (issue 8).</summary>
Public Class MessageAndMenuTests

    <Fact>
    Public Sub EachKindOfMessageHasItsButtonsAndTexts()
        Answer(Click("btnControl1"))
        Dim dlgError = JSMsg(ErrorCode.ErrorCodes.FileNotFound)
        Assert.Equal({"Error - File not Found"}, Captions)
        Assert.Equal(DialogResult.OK, dlgError.DialogResult)

        Answer(Click("btnControl1"))
        Dim dlgAlert = JSMsg(ErrorCode.ErrorCodes.BlankMandatoryField, "Enter a name.")
        Assert.Equal("Enter a name.", Member(dlgAlert, "lblContent").Text)
        Assert.Equal("You have not filled in a mandatory field.", Member(dlgAlert, "lblHeading").Text)

        Answer(Click("btnControl1"))
        Assert.Equal(DialogResult.OK, JSMsg(ErrorCode.ErrorCodes.GeneralInfo, title:="Saved").DialogResult)
        Assert.Equal({"Saved"}, Captions)

        Answer(Click("btnControl2"))
        Assert.Equal(DialogResult.Yes, JSMsg(ErrorCode.ErrorCodes.ConfirmChanges).DialogResult)
        Answer(Click("btnControl1"))
        Assert.Equal(DialogResult.No, JSMsg(ErrorCode.ErrorCodes.ConfirmChanges).DialogResult)
    End Sub

    <Fact>
    Public Sub UnhandledErrorReportOffersRecovery()
        Answer(Click("btnRecover"))
        Assert.Equal(DialogResult.Retry, New JSMessage.jsMessageUnhandle(Me, New InvalidOperationException("boom")).ShowDialog())
    End Sub

    <Fact>
    Public Sub MenuIsBuiltFromTheQueryList()
        Dim bbr As New Janus.Windows.ButtonBar.ButtonBar
        Dim strXML As String = "<QUERY_GROUPS><xml xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema""><rs:data><z:row GROUP_CODE=""STD"" GROUP_NAME=""Standard""/></rs:data></xml></QUERY_GROUPS>" &
            "<QUERY_ITEMS><xml xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema""><rs:data><z:row GROUP_CODE=""STD"" QUERY_CODE=""Q0001"" QUERY_NAME=""All staff""/></rs:data></xml></QUERY_ITEMS>"
        Dim builder As Reflection.MethodInfo = GetType(JSDesktopV1.frmMain).Assembly.GetType("JSDesktopV1.JSDesktopV1").GetMethod("gfncBuildMenu")
        Assert.True(builder.Invoke(Nothing, {bbr, strXML, "", False, Nothing}))
        Assert.Equal("Standard", bbr.Groups("STD").Text)
        Assert.Equal("All staff", bbr.Groups("STD").Items(0).Text)
        Assert.Equal("GarraRia.frmGrid.Q0001...X", bbr.Groups("STD").Items(0).Key)
    End Sub

End Class
