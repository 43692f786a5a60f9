' Declares the controls and private state of an accident record maintenance form built on the
' GarraRia maintenance base form. Library text boxes hold several address and contact blocks,
' including workplace and doctor ones, while plain combo boxes are named for lookup ids such as
' process, department, location, cause, injury and incident type. Two grid button sets are named
' for actions and witnesses. String, recordset and flag fields keep the record's keys and loaded
' values between the form's event handlers.
Imports GarraRia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, each of these fields is wrapped in a property whose setter detaches and
    ''' reattaches any Handles-clause handlers, so assigning a new control keeps its event wiring.
    ''' </summary>
    Friend WithEvents ActionGridButtons As GarraRia.DrarovikGridButtons
    Friend WithEvents WitnessGridButtons As GarraRia.DrarovikGridButtons
    ''' <summary>
    ''' Two five-line address sets exist, txtadd1 to txtadd5 here and txtadd_1 to txtadd_5 further
    ''' down, and their names differ only by the underscore, so check which set a change targets.
    ''' </summary>
    Friend WithEvents txtadd5 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd4 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd3 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd2 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd1 As GarraRia.DrarovikTextBox
    Friend WithEvents txtEMAIL As GarraRia.DrarovikTextBox
    Friend WithEvents txtALT_TEL_NO As GarraRia.DrarovikTextBox
    Friend WithEvents txtTEL_NO As GarraRia.DrarovikTextBox
    Friend WithEvents txtpcode As GarraRia.DrarovikTextBox
    Friend WithEvents txtREFERENCE_ID As GarraRia.DrarovikTextBox
    Friend WithEvents txtabsent_days As GarraRia.DrarovikTextBox
    Friend WithEvents txtVISITOR_TEXT As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_PCODE As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_ADD_5 As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_ADD_4 As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_ADD_3 As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_ADD_2 As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_ADD_1 As GarraRia.DrarovikTextBox
    Friend WithEvents txtDOC_NAME As GarraRia.DrarovikTextBox
    Friend WithEvents txtALT_BUS_TYPE As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_PCODE As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_ADD_5 As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_ADD_4 As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_ADD_3 As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_ADD_2 As GarraRia.DrarovikTextBox
    Friend WithEvents txtWORK_ADD_1 As GarraRia.DrarovikTextBox
    Friend WithEvents txtREP_EMAIL As GarraRia.DrarovikTextBox
    Friend WithEvents txtREP_ALT_TEL_NO As GarraRia.DrarovikTextBox
    Friend WithEvents txtPHONE_HOME As GarraRia.DrarovikTextBox
    Friend WithEvents txtPOST_CODE As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd_5 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd_4 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd_3 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd_2 As GarraRia.DrarovikTextBox
    Friend WithEvents txtadd_1 As GarraRia.DrarovikTextBox
    Friend WithEvents txtreported_by As GarraRia.DrarovikTextBox
    ''' <summary>
    ''' These two are plain Windows Forms text boxes, not the library's text box type used by the
    ''' fields around them.
    ''' </summary>
    Friend WithEvents txtACC_NOTE_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtDIS_NOTE_ID As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtNAME As GarraRia.DrarovikTextBox
    Friend WithEvents tstMain As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Each combo box is named for an id column and is a plain Windows Forms combo box rather than
    ''' a library control.
    ''' </summary>
    Friend WithEvents cboPROCESS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboDEPT_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboLOC_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboCONT_CAUSE_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboCAUSE_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboINJURY_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cboINC_TYPE_ID As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' The accident class the form reads and saves its record through.
    ''' </summary>
    Private UpdateClass As New Accidents
    ''' <summary>
    ''' When several names share one As clause in a VB declaration, all four take that type, String.
    ''' </summary>
    Private mstrEMP_ID, mstrSTUDENT_ID, mstrADD_ID, mstrCODE_ID As String
    Private mrsPrimary As ADODB.Recordset
    ''' <summary>
    ''' Typed as Object, so any member call on it binds at run time, and a wrong member name fails
    ''' only when that call runs, not at compile time.
    ''' </summary>
    Private mobjAddress As Object
    ''' <summary>
    ''' Each name here carries its own As String clause, and every one of these strings is Nothing
    ''' until code assigns it.
    ''' </summary>
    Private mstrACC_ADD_ID As String, mstrACC_NAME As String, mstrADD_1 As String, mstrADD_2 As String, mstrADD_3 As String, mstrADD_4 As String, mstrADD_5 As String
    Private mstrPOST_CODE As String, mstrPHONE_HOME As String, mstrREP_ALT_TEL_NO As String, mstrREP_EMAIL As String, mstrWHO_TYPE As String
    Private mstrACC_NOTE_ID As String, mstrDIS_NOTE_ID As String
    Private mstrWORK_ADD_ID As String, mstrDOC_ADD_ID As String
    Private mstrData As String
    Private mstrFormPainted As String
    ''' <summary>
    ''' Both flags start as False until code sets them.
    ''' </summary>
    Private mbolQLSIntegrated As Boolean
    Private mbolUserEnquiryOnly As Boolean
    ''' <summary>
    ''' The listed body parts. An ArrayList holds items as Object, so it does not check what is
    ''' added.
    ''' </summary>
    Private marrBODY_PART_ID As New System.Collections.ArrayList
End Class
