Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The fields in the control groups of the maintenance screens, clicked and typed into as a user does.</summary>
Partial Module Driver

    ''' <summary>The screen's group of that caption opened, if it is closed, by a click on its header.</summary>
    Private Sub OpenGroup(ByVal frm As Control, ByVal caption As String)
        Dim bar As UltraExplorerBar = FindControl(frm, "ControlGroups")
        If Not bar.Groups.Cast(Of UltraExplorerBarGroup).First(Function(g) g.Text = caption).Expanded Then GroupHeader(bar, caption, True)
    End Sub

    ''' <summary>The header that the bar shows for its group of that caption, clicked if asked.</summary>
    Private Function GroupHeader(ByVal bar As UltraExplorerBar, ByVal caption As String, Optional ByVal click As Boolean = False) As Control
        Dim header As Control = All(bar).First(Function(c) c.GetType().Name = "GroupHeader" AndAlso Member(c, "mGroup").Text = caption)
        If click Then ClickOn(header)
        Return header
    End Function

    ''' <summary>
    ''' The control groups scrolled to show the box near their top, the box clicked where TypeInto
    ''' clicks it and the text typed into it, if the control that the desktop shows at that point of
    ''' the screen is the box; the name of that control (a group header has none).
    ''' </summary>
    Private Function ClickAndType(ByVal box As Control, ByVal text As String) As String
        Dim bar As ScrollableControl = FindControl(box.FindForm(), "ControlGroups")
        bar.AutoScrollPosition = New Point(0, bar.PointToClient(box.PointToScreen(Point.Empty)).Y - bar.AutoScrollPosition.Y - 30)
        Application.DoEvents()
        Dim at As Point = box.PointToScreen(New Point(5, box.Height \ 2))
        Dim hit As Control = desktop
        Dim child As Control = desktop
        Do While child IsNot Nothing
            hit = child
            child = hit.GetChildAtPoint(hit.PointToClient(at), GetChildAtPointSkip.Invisible)
        Loop
        If hit Is box Then TypeInto(box, text)
        Return hit.Name
    End Function

    ''' <summary>The accident's Location and the vacancy's Maximum salary, at the foot of their groups, clicked and typed into.</summary>
    Private Sub FieldsAtFootOfGroup()
        Dim accident As frmDrarovikMaint = AccidentForm("I")
        OpenGroup(accident, "Incident Details 1")
        Dim location As Control = FindControl(accident, "cboLOC_ID")
        Result("locationClicked", ClickAndType(location, "Y"))
        Result("location", location.Text)
        accident.Dispose()
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        OpenGroup(vacancy, "Details")
        Dim salary As Control = FindControl(vacancy, "txtSAL_MAX")
        Result("salaryClicked", ClickAndType(salary, "42000"))
        Result("salary", salary.Text)
    End Sub

    ''' <summary>After a click on the When header of a new contract, the day list clicked takes the keyboard and a day typed there.</summary>
    Private Sub FieldAfterGroupHeader()
        OnContract("I", "", Sub(frm)
                                TypeInto(FindControl(frm, "txtDESCRIPTION"), "1")
                                OpenGroup(frm, "When")
                                Dim day As Control = FindControl(frm, "cboDAY_NUMBER")
                                Result("clicked", ClickAndType(day, "5"))
                                Result("day", day.Text & ", focused " & day.Focused)
                            End Sub)
    End Sub

    ''' <summary>An accident amended: its Description and disease description boxes, clicked and typed into, stay read-only.</summary>
    Private Sub ReadOnlyNoteBoxes()
        Dim seqId As String = NewAccident("Ray Dunn")
        Dim frm As frmDrarovikMaint = AccidentForm("A", seqId)
        For Each name As String In {"Incident Details 2|txtACC_NOTE_ID", "Disease Details|txtDIS_NOTE_ID"}
            OpenGroup(frm, name.Split("|"c)(0))
            Dim box As TextBox = FindControl(frm, name.Split("|"c)(1))
            Result(box.Name, ClickAndType(box, "123") & " " & box.ReadOnly & " [" & box.Text & "]")
        Next
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

End Module
