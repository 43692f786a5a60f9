' A connection manager form that waits for its first paint before setting itself up. If the user
' is already logged in, that paint loads the form's data once and puts focus on the database type
' box. If not, the form hides itself and calls the login form's GetArguments, and the whole
' process ends when that returns False. The paint state lives in a Static local and in
' blLoginRendered, and the Load event fills a dictionary of setting names.
Imports System.Collections.Generic
Imports GarraRia
Imports System.Security
Imports System.Security.Cryptography

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True the first time the not-logged-in branch runs. Later paints then skip hiding the
    ''' form and calling the login form again, even though rendered stays False.
    ''' </summary>
    Private blLoginRendered As Boolean = False
    Private mstrMode As String

    Dim mbolDataBaseSetup As Boolean = False
    Dim blFullStringMain As Boolean = False
    Dim blFullStringDyn As Boolean = False
    Dim blFullStringQLS As Boolean = False
    Public myico As String

    ''' <summary>
    ''' Created along with the form, so the connection object exists for the form's whole life
    ''' whether or not it is ever opened.
    ''' </summary>
    Dim mDynConn As adodb.Connection = New adodb.Connection
    Dim mstrUserId As String
    Dim mstrSourceNodeList As String
    Dim mstrScbParentNodeId As String
    Dim mstrSubModuleNodeId As String
    Dim mstrModuleParentNodeId As String

    Dim mbolListsPopulated As Boolean = False
    Dim nonEncryptedSettings As Dictionary(Of String, String)

    Private Const QUERY_SPECIFIER As String = "!QUERY!"

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPortalUser As System.Windows.Forms.Label
    Friend WithEvents tabDynamicsNAV As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNAVUser As System.Windows.Forms.TextBox
    Friend WithEvents txtNAVPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtNAVDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNAVServicesURL As System.Windows.Forms.TextBox
    Friend WithEvents cmdNAVDiscover As System.Windows.Forms.Button
    Friend WithEvents cboNavCOAURL As System.Windows.Forms.ComboBox
    Friend WithEvents cboNavGenJournalURL As System.Windows.Forms.ComboBox
    Friend WithEvents cboNavGLSetupURL As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboNavProjectsURL As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblQLS_PASSWORD As System.Windows.Forms.Label
    Friend WithEvents lblQLS_USER As System.Windows.Forms.Label
    Friend WithEvents lblQLS_DB As System.Windows.Forms.Label
    Friend WithEvents lblQLS_SERVER As System.Windows.Forms.Label
    Friend WithEvents cboQLS_DB_TYPE As System.Windows.Forms.ComboBox
    Friend WithEvents lblQLS_DB_TYPE As System.Windows.Forms.Label
    Friend WithEvents lblORG_TYP As System.Windows.Forms.Label
    Friend WithEvents txtORG_TYP As System.Windows.Forms.TextBox
    Friend WithEvents grpDTTCred As System.Windows.Forms.GroupBox
    Friend WithEvents txtDTTPASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents txtDTTUSERID As System.Windows.Forms.TextBox
    Friend WithEvents txtFOLDERPATH As System.Windows.Forms.TextBox
    Friend WithEvents txtSOFTWARECALL As System.Windows.Forms.TextBox
    Friend WithEvents lblPASSWORD As System.Windows.Forms.Label
    Friend WithEvents lblUSERID As System.Windows.Forms.Label
    Friend WithEvents lblFOLDERPATH As System.Windows.Forms.Label
    Friend WithEvents lblSOFTWARECALL As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents cboProvider As System.Windows.Forms.ComboBox
    Friend WithEvents btnToggleFullStringMain As System.Windows.Forms.Button
    Friend WithEvents lblFullString As System.Windows.Forms.Label
    Friend WithEvents lblFullStringDyn As System.Windows.Forms.Label
    Friend WithEvents txtFullStringDyn As System.Windows.Forms.TextBox
    Friend WithEvents btnToggleFullStringDyn As System.Windows.Forms.Button
    Friend WithEvents btnToggleFullStringQLS As System.Windows.Forms.Button
    Friend WithEvents lblFullStringQLS As System.Windows.Forms.Label
    Friend WithEvents lblProviderDyn As System.Windows.Forms.Label
    Friend WithEvents lblProviderQLS As System.Windows.Forms.Label
    Friend WithEvents cboProviderDyn As System.Windows.Forms.ComboBox
    Friend WithEvents cboProviderQLS As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' InitializeComponent must run before anything touches the WithEvents controls declared above,
    ''' because it is what creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmConnManager_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' A Static local keeps its value between Paint calls on the same instance. Once it is
        ' True, every later paint skips the whole block.
        Static rendered As Boolean
        If rendered = False Then
            ' rendered stays False after the login branch, so the first paint after loggedIn
            ' becomes True still gets here. LoadForm runs once, on that paint. For example: paint
            ' 1 with loggedIn False shows the login, and paint 2 with loggedIn True loads the
            ' form.
            If loggedIn Then
                rendered = True
                LoadForm()
                cboDB_TYPE.Focus()
            ElseIf Not blLoginRendered Then

                ' The flag is set before Hide and the login call. A paint raised while the login
                ' form is up then cannot enter this branch again and open a second login.
                blLoginRendered = True
                rendered = False
                Me.Hide()

                Dim authenticate As Boolean
                ' The return value decides whether the process continues. Any other outcome of the
                ' login is handled inside frmLogin.
                authenticate = frmLogin.GetArguments

                ' End stops the application at once, so the form's Closing and Closed events do
                ' not run on this path.
                If authenticate = False Then

                    End

                End If

            End If

            If blLoginRendered = False And loggedIn = False Then
                rendered = True

            End If
        End If
    End Sub

    Private Sub frmConnManager_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        Static activated As Boolean
        If activated = False Then
            activated = True
        End If
    End Sub
    Private Sub frmConnManager_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Built on Load, so the dictionary is Nothing until the form has loaded. Each of the seven
        ' keys maps to itself, so a lookup by any of these names gives back the same string. A
        ' name that is not in the list throws KeyNotFoundException when read through the indexer.
        nonEncryptedSettings = New Dictionary(Of String, String) From {
            {"WebRef", "WebRef"},            {"NavServicesURL", "NavServicesURL"},
            {"NavGenJournalURL", "NavGenJournalURL"},            {"NavCOAURL", "NavCOAURL"},
            {"NavGLSetupURL", "NavGLSetupURL"},            {"NavProjectsURL", "NavProjectsURL"}, {"CompanyCode", "CompanyCode"}
        }

    End Sub


End Class
