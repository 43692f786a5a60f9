Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' The fields in the control groups of the accident, vacancy and session contract screens,
''' clicked where the desktop shows them and typed into, run in the test driver.
''' </summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub FieldsAtTheFootOfAGroupAreClickedAndTypedInto()
        Dim results = Drive("FieldsAtFootOfGroup")
        Assert.Equal("cboLOC_ID", results("locationClicked"))
        Assert.Equal("York", results("location"))
        Assert.Equal("txtSAL_MAX", results("salaryClicked"))
        Assert.Equal("42000", results("salary"))
    End Sub

    <Fact>
    Public Sub AFieldClickedAfterAGroupHeaderTakesTheKeyboard()
        Dim results = Drive("FieldAfterGroupHeader")
        Assert.Equal("cboDAY_NUMBER", results("clicked"))
        Assert.Equal("5, focused True", results("day"))
    End Sub

    <Fact>
    Public Sub TheAccidentsNoteTitleBoxesStayReadOnlyInAmend()
        Dim results = Drive("ReadOnlyNoteBoxes")
        Assert.Equal("txtACC_NOTE_ID True []", results("txtACC_NOTE_ID"))
        Assert.Equal("txtDIS_NOTE_ID True []", results("txtDIS_NOTE_ID"))
    End Sub

End Class
