''' <summary>
''' Shows a caller-supplied entity and, on save, stores the trimmed drop-down selection in a public
''' field for the caller to read.
''' </summary>
Public Class frmRNDLayoutSelector

    Dim strEntity As String = String.Empty
    Public strFormRef As String = String.Empty
    ''' <summary>
    ''' Call before the form loads, since Load copies strEntity into the label.
    ''' </summary>
    Public Sub GetArguments(ByVal mstrEntity As String)
        strEntity = mstrEntity
    End Sub

    Private Sub frmRNDLayoutSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisplayEntity()
        PopulateFormsList()
    End Sub
    Private Sub DisplayEntity()
        lblEntity.Text = "Entity = " & strEntity
    End Sub
    Public Sub PopulateFormsList()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'find and set the form reference
        If ddlForms.SelectedValue IsNot Nothing Then
            strFormRef = ddlForms.SelectedValue.ToString.Trim
        End If
    End Sub
End Class
