' Declares a Windows Forms dialog as a designer-generated partial class, holding its controls,
' some private state fields, a constructor and a Dispose override. The controls are text boxes
' named by weekday, session and an ST, ET or DUR suffix, with labels, a month calendar, OK and
' Close buttons, and two date pickers paired by name with picture boxes. The constructor must
' build the controls before anything touches them. Dispose releases the component container before
' the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWorkingPatterns
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each WithEvents field stays Nothing until InitializeComponent assigns it, and WithEvents
    ''' lets Handles clauses attach to the control's events.
    ''' </summary>
    Friend WithEvents txtSUN_EVE_DUR As DrarovikTextBox
    Friend WithEvents txtSUN_EVE_ET As DrarovikTextBox
    Friend WithEvents txtSUN_EVE_ST As DrarovikTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSUN_MORN_DUR As DrarovikTextBox
    Friend WithEvents txtSUN_MORN_ET As DrarovikTextBox
    Friend WithEvents txtSUN_MORN_ST As DrarovikTextBox
    Friend WithEvents txtSAT_EVE_DUR As DrarovikTextBox
    Friend WithEvents txtSAT_EVE_ET As DrarovikTextBox
    Friend WithEvents txtSAT_EVE_ST As DrarovikTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSAT_MORN_DUR As DrarovikTextBox
    Friend WithEvents txtSAT_MORN_ET As DrarovikTextBox
    Friend WithEvents txtSAT_MORN_ST As DrarovikTextBox
    Friend WithEvents txtFRI_EVE_DUR As DrarovikTextBox
    Friend WithEvents txtFRI_EVE_ET As DrarovikTextBox
    Friend WithEvents txtFRI_EVE_ST As DrarovikTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFRI_MORN_DUR As DrarovikTextBox
    Friend WithEvents txtFRI_MORN_ET As DrarovikTextBox
    Friend WithEvents txtFRI_MORN_ST As DrarovikTextBox
    Friend WithEvents txtTHU_EVE_DUR As DrarovikTextBox
    Friend WithEvents txtTHU_EVE_ET As DrarovikTextBox
    Friend WithEvents txtTHU_EVE_ST As DrarovikTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTHU_MORN_DUR As DrarovikTextBox
    Friend WithEvents txtTHU_MORN_ET As DrarovikTextBox
    Friend WithEvents txtTHU_MORN_ST As DrarovikTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents calNWD As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dtpSTART_DATE2 As DateTimePicker
    Friend WithEvents btnClearStart As PictureBox
    Friend WithEvents btnClearEnd As PictureBox
    Friend WithEvents dtpEND_DATE2 As DateTimePicker

    Private mstrEntity As String
    Private mstrMode As String
    Private mstrCODE_ID As String
    Private mstrSQL As String
    Private mrsPrimary As ADODB.Recordset
    Private mstrDate As String
    Private mintRow As Integer
    Private mstrFormPainted As String

    ''' <summary>
    ''' The list is created along with the form, so it starts empty rather than Nothing.
    ''' </summary>
    Private FWPProfile As New List(Of FWP)

    ''' <summary>
    ''' InitializeComponent must run first, so any code added after it can rely on the controls
    ''' existing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if releasing the components throws.
        ' The components field is checked because it can be Nothing. When disposing is False (the
        ' finalizer path), managed objects are left alone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
