''' <summary>
''' Imports rows into the entity GetArguments names from a comma-separated file whose first line
''' names the columns; each row is stored under the current variation.
''' </summary>
Public Class frmImportDefinitions
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFile As New TextBox With {.Width = 300}
    Friend WithEvents cmdBrowse As New Button With {.Text = "..."}
    Friend WithEvents cmdImport As New Button With {.Text = "&Import"}
    Friend WithEvents pnlMain As New FlowLayoutPanel With {.Dock = DockStyle.Fill}

    ''' <summary>
    ''' GetArguments must set the entity before Import is clicked, because the INSERT is built from
    ''' it.
    ''' </summary>
    Private mstrEntity As String

    Public Sub New()
        Me.Text = "Import"
        Me.Size = New Size(480, 90)
        pnlMain.Controls.AddRange(New Control() {txtFile, cmdBrowse, cmdImport})
        Me.Controls.Add(pnlMain)
    End Sub

    Public Sub GetArguments(ByVal strEntity As String)
        mstrEntity = strEntity
        Me.Text = "Import " & strEntity
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "CSV files|*.csv|All files|*.*"}
            If dlg.ShowDialog() = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
        Dim arrLines() As String = IO.File.ReadAllLines(txtFile.Text)
        ' The file needs a header line and at least one data line. Otherwise nothing is imported
        ' and no message appears.
        If arrLines.Length < 2 Then Exit Sub
        Dim arrColumns() As String = arrLines(0).Split(","c)
        ' With header "A,B" the text becomes INSERT INTO entity (VARIATION_ID, A, B) VALUES (?, ?,
        ' ?): one placeholder for the variation plus one for each named column.
        Dim strSQL As String = "INSERT INTO " & mstrEntity & " (VARIATION_ID, " & String.Join(", ", arrColumns) & ") VALUES (?" & String.Concat(Enumerable.Repeat(", ?", arrColumns.Length)) & ")"
        For i As Integer = 1 To arrLines.Length - 1
            If arrLines(i).Trim = "" Then Continue For
            Dim arrValues As New List(Of Object) From {VARIATION_ID()}
            ' Each line is split on every comma, so a value cannot hold a comma itself. Each line
            ' must give as many values as the header names columns.
            arrValues.AddRange(arrLines(i).Split(","c))
            gfncExecute(strSQL, "", arrValues.ToArray())
        Next
        ' The reported count is the number of lines after the header.
        MsgBox((arrLines.Length - 1) & " rows imported.", MsgBoxStyle.Information, Me.Text)
        Me.Close()
    End Sub

End Class
