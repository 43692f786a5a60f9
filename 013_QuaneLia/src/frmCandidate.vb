' Declares the controls, background workers and string state of a candidate maintenance form that
' derives from GarraRia.frmDrarovikMaint. The constructor runs InitializeComponent, and Dispose
' frees the designer component container before handing off to the base form. The control fields
' have no initialiser here, so they stay Nothing until something assigns them. Every control and
' worker is declared WithEvents, so any method with a matching Handles clause is attached to
' whichever instance the field holds, and assigning a new instance moves those handlers to it.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Instance field initialisers, including the eight BackgroundWorker objects and the
    ''' DrarovikEnvironment, run before this body, so they already exist when InitializeComponent is
    ''' called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing test limits this cleanup to an explicit Dispose call, and the Nothing test
        ' covers a form whose component container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the value of disposing, so the base form always gets to release its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Four grids come paired with a DrarovikGridButtons control: interviews, referees, previous
    ''' employment and attributes; gexHistory is the only grid without such a pair.
    ''' </summary>
    Friend WithEvents InterviewsGridButtons As GarraRia.DrarovikGridButtons
    Friend WithEvents gexInterviews As Janus.Windows.GridEX.GridEX
    Friend WithEvents RefereesGridButtons As GarraRia.DrarovikGridButtons
    Friend WithEvents gexReferees As Janus.Windows.GridEX.GridEX
    Friend WithEvents gexHistory As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdAppoint As System.Windows.Forms.Button
    Friend WithEvents cmdStage As System.Windows.Forms.Button
    Friend WithEvents UltraExplorerBarContainerControl7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents PrevEmpGridButtons As GarraRia.DrarovikGridButtons
    Friend WithEvents gexPrevEmp As Janus.Windows.GridEX.GridEX
    Friend WithEvents AttributesGridButtons As GarraRia.DrarovikGridButtons
    Friend WithEvents gexAttributes As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdAttachs As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdCRB As System.Windows.Forms.Button
    Friend WithEvents lblCriminalChecks As GarraRia.DrarovikLabel
    ''' <summary>
    ''' This is a standard TextBox, unlike the other text fields, which are DrarovikTextBox.
    ''' </summary>
    Friend WithEvents txtE_MAIL As System.Windows.Forms.TextBox
    Friend WithEvents lblCalcAge As GarraRia.DrarovikLabel
    Friend WithEvents ddlCAN_TITLE As System.Windows.Forms.ComboBox
    Friend WithEvents UltraExplorerBarContainerControl9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lbDate_int As GarraRia.DrarovikLabel
    Friend WithEvents txtInt_Start_Time As GarraRia.DrarovikTextBox
    Friend WithEvents lblInt_Start_Time As GarraRia.DrarovikLabel
    Friend WithEvents dtpDate_Int As GarraRia.DrarovikDate
    Friend WithEvents xrefInterviewer As GarraRia.DrarovikXref
    Friend WithEvents lblInterviewer As GarraRia.DrarovikLabel
    Friend WithEvents txtInt_End_Time As GarraRia.DrarovikTextBox
    Friend WithEvents lblInt_End_time As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel1 As GarraRia.DrarovikLabel
    Friend WithEvents lblInt_Loc_Name As GarraRia.DrarovikLabel
    Friend WithEvents lbl_Int_Loc_Postcode As GarraRia.DrarovikLabel
    ''' <summary>
    ''' The interview location is held in a name field, five numbered address lines and a postcode.
    ''' </summary>
    Friend WithEvents txt_loc_postcode As GarraRia.DrarovikTextBox
    Friend WithEvents txt_loc_add_5 As GarraRia.DrarovikTextBox
    Friend WithEvents txt_loc_add_4 As GarraRia.DrarovikTextBox
    Friend WithEvents txt_loc_add_3 As GarraRia.DrarovikTextBox
    Friend WithEvents txt_loc_add_2 As GarraRia.DrarovikTextBox
    Friend WithEvents txt_loc_add_1 As GarraRia.DrarovikTextBox
    Friend WithEvents txtInt_loc_name As GarraRia.DrarovikTextBox
    Friend WithEvents UltraExplorerBarContainerControl10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblInvited_Int_true As GarraRia.DrarovikLabel
    Friend WithEvents dtpDate_Int_true As GarraRia.DrarovikDate

    ''' <summary>
    ''' Typed as Object, so it can hold an instance of any class, but calling its members needs a
    ''' cast or late binding.
    ''' </summary>
    Private UpdateClass As Object
    Private RecordUpdated As Boolean
    ''' <summary>
    ''' Each form instance creates its own DrarovikEnvironment when its fields initialise.
    ''' </summary>
    Private DrarovikEnv As New LanveRix.DrarovikEnvironment
    Private closeflag As Boolean = False

    ''' <summary>
    ''' Each worker is its own instance, so they can run side by side; one BackgroundWorker throws
    ''' InvalidOperationException if RunWorkerAsync is called while it is still busy.
    ''' </summary>
    Private WithEvents MainDataWorker As New BackgroundWorker
    Private WithEvents AttachmentWorker As New BackgroundWorker
    Private WithEvents DDLWorker As New BackgroundWorker
    Private WithEvents CredWorker As New BackgroundWorker
    Private WithEvents RefWorker As New BackgroundWorker
    Private WithEvents PrevEmpWorker As New BackgroundWorker
    Private WithEvents AttWorker As New BackgroundWorker
    Private WithEvents HistWorker As New BackgroundWorker

    ''' <summary>
    ''' Declared with Dim at class level, these fields are Private by default and start as Nothing.
    ''' </summary>
    Dim mstrData As String
    Dim mstrCAND_DOB As String
    Dim mstrCURRENT_STAGE_ID As String
    Dim mstrREG_DIS As String
    Dim mstrNOTE_ID As String
    Private mstrDisplayGrid As String
    Private _VacancyCode As String

End Class
