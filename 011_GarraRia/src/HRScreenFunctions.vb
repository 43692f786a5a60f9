Option Strict Off
Option Explicit On

Public Module HRScreenFunctions

    ''' <summary>Gives a form the program's icon (the icon of the running executable).</summary>
    Public Sub gsubSetFormIcon(ByVal frm As Form)
        If frm Is Nothing Then Exit Sub
        Try
            frm.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        Catch ex As Exception
            gsubDebug("gsubSetFormIcon: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a maintenance form for its mode: in enquiry/browse ("E", "B") and delete ("D")
    ''' modes the data controls are read-only; in other modes they are editable, but for the text
    ''' boxes already read-only (made so by the designer or the form), which stay so.
    ''' </summary>
    Public Sub gsubPaintForm(ByVal frm As Control, ByVal strMode As String, Optional ByVal strEntity As String = "")
        Dim bolReadOnly As Boolean = InStr("EBD", UCase(Left(Trim(strMode), 1))) > 0 AndAlso Trim(strMode) <> String.Empty
        For Each ctl As Control In frm.Controls
            If TypeOf ctl Is TextBoxBase Then
                DirectCast(ctl, TextBoxBase).ReadOnly = bolReadOnly OrElse DirectCast(ctl, TextBoxBase).ReadOnly
            ElseIf TypeOf ctl Is DrarovikXref Then
                DirectCast(ctl, DrarovikXref).ReadOnly = bolReadOnly
            ElseIf TypeOf ctl Is ComboBox OrElse TypeOf ctl Is CheckBox OrElse TypeOf ctl Is RadioButton OrElse TypeOf ctl Is DateTimePicker OrElse TypeOf ctl Is ListBox Then
                ctl.Enabled = Not bolReadOnly
            ElseIf ctl.HasChildren AndAlso Not TypeOf ctl Is UserControl Then
                gsubPaintForm(ctl, strMode, strEntity)
            End If
        Next
    End Sub

    ''' <summary>Takes out of the main tool strip the items a form merged into it.</summary>
    Public Sub gsubRemoveExtraToolStripItems(ByVal objToolbar As ToolStrip)
        ToolStripManager.RevertMerge(objToolbar)
    End Sub

End Module
