' Declares toolbar and label controls for this maintenance form and hooks its ribbon clicks, so
' the base form handles every button before this form adds PDF output for Output.
Imports GarraRia

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class handle these controls' events with
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Public WithEvents txtINC_TIME As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblCONT_CAUSE_ID As System.Windows.Forms.Label
    Public WithEvents lblCAUSE_ID As System.Windows.Forms.Label
    Public WithEvents lblDEPT_ID As System.Windows.Forms.Label
    Public WithEvents lblINJURY_ID As System.Windows.Forms.Label
    Public WithEvents lblINC_TYPE_ID As System.Windows.Forms.Label
    Public WithEvents lblPROCESS_ID As System.Windows.Forms.Label
    Public WithEvents lblLOC_ID As System.Windows.Forms.Label
    Public WithEvents lblINC_DATE As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns this same instance for the base class's overridable member.
    ''' </summary>
    Public Overrides Function ChildForm() As Windows.Forms.Form
        Return Me
    End Function

    Public Overrides Sub Ribbon_ToolClick(ByVal eventType As DotNetFunctions.MaintenanceFormButtons)

        'Override the ones we want to capture:
        MyBase.Ribbon_ToolClick(eventType)

        ' The base handler has already run, so Output gets base behaviour plus PDF output, and
        ' other buttons get only base behaviour.
        Select Case eventType
            Case DotNetFunctions.MaintenanceFormButtons.Output
                subOutputToPDF()
        End Select


    End Sub
End Class
