''' <summary>
''' The data import check screen: FormLauncher docks it into the desktop by name and passes no
''' arguments.
''' </summary>
Public Class frmDataImportCheck
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Data Import Check"
        Me.Size = New Size(800, 500)
    End Sub

End Class
