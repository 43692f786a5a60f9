''' <summary>
''' The generic list screen FormLauncher.LaunchDotNetGenericForm opens: the rows of one entity,
''' with New, Edit, Delete and View opening the entity's maintenance form in mode I, A, D or E.
''' A maintenance form named like a VB6 screen (frmXXXX999) opens through gsubLaunch; any other is
''' a .NET form of its module, GarraRia when none is given.
''' </summary>
Public Class frmGeneric
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdMain As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
    Friend WithEvents GridButtons As New DrarovikGridButtons With {.Dock = DockStyle.Top}

    Private mdicModules As Dictionary(Of String, Modules.IDrarovikModule)
    Private mstrEntity As String
    Private mstrModule As String
    Private mstrMaintForm As String

    Public Sub New()
        Me.Size = New Size(800, 500)
        Me.Controls.Add(grdMain)
        Me.Controls.Add(GridButtons)
    End Sub

    Public Sub GetArguments(ByVal dicModules As Dictionary(Of String, Modules.IDrarovikModule), ByVal strEntity As String, ByVal strModule As String, ByVal strMaintForm As String)
        mdicModules = dicModules
        mstrEntity = strEntity
        mstrModule = strModule
        mstrMaintForm = strMaintForm
        Me.Text = strEntity
        subDisplayGrid()
    End Sub

    Private Sub subDisplayGrid()
        grdMain.DataSource = gfncRecordSetToDataTable(gfncExecute("SELECT * FROM " & mstrEntity & " WHERE VARIATION_ID = ?", "", VARIATION_ID()))
    End Sub

    ''' <summary>The key of the selected row: its CODE_ID, else its SEQ_ID.</summary>
    Private Function fncSelectedKey() As String
        If grdMain.CurrentRow Is Nothing Then Return String.Empty
        Dim tbl As DataTable = CType(grdMain.DataSource, DataTable)
        Dim strColumn As String = If(tbl.Columns.Contains("CODE_ID"), "CODE_ID", "SEQ_ID")
        Return Trim(grdMain.CurrentRow.Cells(strColumn).Value.ToString())
    End Function

    Private Sub GridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles GridButtons.ButtonClick
        Dim strMode As String = "I"
        Select Case WhatWasClicked
            Case DrarovikGridButtons.ButtonClicked.cmdEdit : strMode = "A"
            Case DrarovikGridButtons.ButtonClicked.cmdDelete : strMode = "D"
            Case DrarovikGridButtons.ButtonClicked.cmdView : strMode = "E"
        End Select
        Dim strKey As String = If(strMode = "I", String.Empty, fncSelectedKey())
        If strMode <> "I" And strKey = "" Then Exit Sub

        If gfncISVB6Form(mstrMaintForm) Then
            gsubLaunch(mstrMaintForm, 2, strMode, strKey, "", "", "", "", "", "", "")
        Else
            Dim objAssembly As Reflection.Assembly
            If mstrModule = String.Empty Or mstrModule = "GarraRia" Then
                objAssembly = Reflection.Assembly.GetExecutingAssembly()
            Else
                objAssembly = Modules.DrarovikModule.GetModuleByNameSpace(mdicModules, mstrModule).GetAssembly
            End If
            Dim frmMaint As Object = objAssembly.CreateInstance(If(mstrModule = String.Empty, "GarraRia", mstrModule) & "." & mstrMaintForm)
            gsubSetFormIcon(frmMaint)
            frmMaint.GetArguments(strMode, strKey)
            frmMaint.ShowDialog()
        End If
        subDisplayGrid()
    End Sub

End Class
