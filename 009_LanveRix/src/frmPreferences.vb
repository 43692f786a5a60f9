' A preferences dialog that copies a Preferences object's explorer bar, grid, user defined item
' and HR diary settings into its controls on load, and copies them back only when OK is clicked.
' GetArguments must be called before the form is shown, because the Load handler reads userPrefs
' straight away. Cancel closes without writing anything, so edits made in the controls are
' dropped.
Imports GarraRia

Public Class frmPreferences

    ''' <summary>
    ''' Set only by GetArguments; it is read when the form loads and written back by btnOk_Click.
    ''' </summary>
    Private userPrefs As Preferences
    Private systemResourcesPath As String

    Public Sub GetArguments(ByVal userPrefs As Preferences, ByVal systemResourcesPath As String)

        Me.userPrefs = userPrefs
        Me.systemResourcesPath = systemResourcesPath

    End Sub

    ''' <summary>
    ''' The icon is set first, then the controls are filled, which needs userPrefs to be supplied
    ''' already.
    ''' </summary>
    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        HRScreenFunctions.gsubSetFormIcon(Me)
        LoadPreferences()

    End Sub

    Private Sub LoadPreferences()

        'explorer bar settings
        'load explorer bar styles
        Dim lstTypes As New ArrayList()

        ' Every member of the enum is listed, each paired with its own name for display.
        For Each s As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle In [Enum].GetValues((GetType(Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle)))
            lstTypes.Add(New EvriMex(s, [Enum].GetName(GetType(Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle), s)))
        Next s

        Me.cboStyle.DataSource = lstTypes
        ' The stored style is selected after the data source is bound, so it is matched against
        ' the freshly built list.
        cboStyle.SelectedValue = userPrefs.ExplorerBar.BarStyle

        'load explorer bar group styles
        lstTypes = New ArrayList()

        ' Default is left out, so it is never offered as a group style choice.
        For Each s As Infragistics.Win.UltraWinExplorerBar.GroupStyle In [Enum].GetValues((GetType(Infragistics.Win.UltraWinExplorerBar.GroupStyle)))
            If s <> Infragistics.Win.UltraWinExplorerBar.GroupStyle.Default Then
                lstTypes.Add(New EvriMex(s, [Enum].GetName(GetType(Infragistics.Win.UltraWinExplorerBar.GroupStyle), s)))
            End If
        Next s

        Me.cboGroupStyle.DataSource = lstTypes
        cboGroupStyle.SelectedValue = userPrefs.ExplorerBar.GroupStyle

        cboExplorerBarColour.Color = userPrefs.ExplorerBar.BackColour

        'grid settings
        If userPrefs.Grid.Lines = True Then
            rdoGridLinesOn.Checked = True
        Else
            rdoGridLinesOff.Checked = True
        End If
        cboGridBarColour.Color = userPrefs.Grid.BarColour
        cboGridNotesTextColour.Color = userPrefs.Grid.NotesTextColour
        cboGridAttachmentsTextColour.Color = userPrefs.Grid.AttachmentsTextColour
        cboGridWFTextColour.Color = userPrefs.Grid.WorkflowTextColour

        'load user defined items preferences
        cboCustomMandatoryColour.Color = userPrefs.Custom.MandatoryColour
        cboCustomWarningColour.Color = userPrefs.Custom.WarningColour

        'load hr module preferences
        cboDiaryTrainingColour.Color = userPrefs.HRRecord.DiaryTrainingColour
        cboDiaryAbsenceColour.Color = userPrefs.HRRecord.DiaryAbsenceColour
        cboDiaryLeaveColour.Color = userPrefs.HRRecord.DiaryLeaveColour

    End Sub

    ''' <summary>
    ''' Nothing is written to userPrefs on this path.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        With userPrefs

            With .ExplorerBar
                ' The selected value is turned into a string and then converted to the enum type
                ' before it is stored.
                .BarStyle = CType(CStr(Me.cboStyle.SelectedValue), Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle)
                .GroupStyle = CType(CStr(Me.cboGroupStyle.SelectedValue), Infragistics.Win.UltraWinExplorerBar.GroupStyle)
                .BackColour = Me.cboExplorerBarColour.Color
            End With

            With .Grid
                .BarColour = Me.cboGridBarColour.Color
                .NotesTextColour = Me.cboGridNotesTextColour.Color
                .AttachmentsTextColour = Me.cboGridAttachmentsTextColour.Color
                .WorkflowTextColour = Me.cboGridWFTextColour.Color
                ' Lines becomes True only when the On button is checked; any other state stores
                ' False.
                .Lines = IIf(Me.rdoGridLinesOn.Checked = True, True, False)
            End With

            With .Custom
                .MandatoryColour = cboCustomMandatoryColour.Color
                .WarningColour = cboCustomWarningColour.Color
            End With

            With .HRRecord
                .DiaryTrainingColour = cboDiaryTrainingColour.Color
                .DiaryAbsenceColour = cboDiaryAbsenceColour.Color
                .DiaryLeaveColour = cboDiaryLeaveColour.Color
            End With

            ' The message is shown on every OK, whatever was changed, and the form closes once it
            ' is dismissed.
            MsgBox("Some settings will not take effect until you restart the application.", MsgBoxStyle.Information, "Settings")

            Me.Close()

        End With

    End Sub

End Class
