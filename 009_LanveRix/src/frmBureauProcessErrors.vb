Imports GarraRia

''' <summary>
''' Lists bureau processing errors, as organisation and description, in a read-only grid and exports
''' them to a CSV file. The constructor sets the icon from a configured resource and titles the form
''' with the error count. It then fills the DataTable before binding it to the grid, and only then
''' sizes the columns, because the grid's columns are generated from the bound table. Header clicks
''' toggle the sort direction and its arrow. Export writes whatever columns and rows the grid
''' currently shows.
''' </summary>
Public Class frmBureauProcessErrors

    ''' <summary>
    ''' Backing table for the grid; its two columns are created in InitialiseDataTable.
    ''' </summary>
    Private dt As New DataTable()

    Public Sub New(lerrors As List(Of BureauProcessError))
        InitializeComponent()

        Dim C_ICON As String = gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon"), "")

        Dim formIcon As New Icon(C_ICON)
        Me.Icon = formIcon

        ' The count includes Nothing entries, which InitialiseDataTable skips, so the title can
        ' exceed the number of rows shown.
        Me.Text = String.Format("Bureau Workbench - {0} Error(s)", lerrors.Count)

        ' This must run before binding, because InitialiseDataGridView looks up grid columns by
        ' the names created here.
        InitialiseDataTable(lerrors)
        InitialiseDataGridView(lerrors)
        AutoResize()
        EnableScrollBars()
    End Sub

    Private Sub frmBureauProcessErrors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToParent()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Export()
    End Sub

    Private Sub dgvErrors_ColumnHeaderMouseClick(ByVal sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvErrors.ColumnHeaderMouseClick

        'Variable declaration.
        Dim columnIndex As Integer = e.ColumnIndex
        Dim sortDirection As System.ComponentModel.ListSortDirection
        ' Only a column currently showing Ascending flips to Descending; None or Descending gives
        ' Ascending, so the first click on any column sorts ascending.
        If dgvErrors.Columns.Item(columnIndex).HeaderCell.SortGlyphDirection =
           System.Windows.Forms.SortOrder.Ascending Then
            sortDirection = System.ComponentModel.ListSortDirection.Descending
        Else
            sortDirection = System.ComponentModel.ListSortDirection.Ascending
        End If

        'Sort the selected column.
        dgvErrors.Sort(dgvErrors.Columns.Item(columnIndex), sortDirection)

        'Adding SortGlyph style in dynamic mode for all columns
        Dim i As DataGridViewColumn
        ' Clearing every glyph first means only the clicked column shows an arrow after the
        ' explicit set below.
        For Each i In dgvErrors.Columns
            i.HeaderCell.SortGlyphDirection = SortOrder.None
        Next


        If sortDirection = System.ComponentModel.ListSortDirection.Ascending Then

            'SortGlyphDirection property sets the direction 
            'in which the header is sorted. 
            'Arrow would point up if the sorting was done 
            'in ascending order.

            dgvErrors.Columns(columnIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
        Else

            'Arrow would point down if the sorting was done
            'in descending order.

            dgvErrors.Columns(columnIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
        End If
    End Sub

    Private Sub InitialiseDataTable(lerrors As List(Of BureauProcessError))
        dt.Columns.Add("Organisation")
        dt.Columns.Add("ErrorDescription")
        If lerrors IsNot Nothing AndAlso lerrors.Count > 0 Then
            For Each err As BureauProcessError In lerrors
                ' Nothing entries are skipped, and an empty or Nothing list leaves a table with
                ' just the two columns.
                If err IsNot Nothing Then dt.Rows.Add(err.Organisation, err.ErrorDescription)
            Next
        End If
    End Sub

    Private Sub InitialiseDataGridView(lerrors As List(Of BureauProcessError))
        dgvErrors.DataSource = dt

        ' These lookups work because DataSource auto-generates grid columns named after the
        ' DataTable columns.
        dgvErrors.Columns.Item("Organisation").HeaderText = "Organisation"
        dgvErrors.Columns.Item("ErrorDescription").HeaderText = "Error"

        For Each col As DataGridViewColumn In dgvErrors.Columns
            col.ReadOnly = True
        Next
    End Sub

    Private Sub AutoResize()
        If dgvErrors.Columns.Count > 0 Then
            For i = 0 To dgvErrors.Columns.Count - 1
                ' Fill shares the grid's width among all columns instead of sizing them to their
                ' content.
                dgvErrors.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next
        End If
    End Sub

    Private Sub EnableScrollBars()
        dgvErrors.ScrollBars = ScrollBars.Both
    End Sub

    Private Sub Export()
        Dim sb As New System.Text.StringBuilder()

        Using sfd As New SaveFileDialog()
        If dgvErrors.Columns.Count > 0 Then
            For Each col As DataGridViewColumn In dgvErrors.Columns
                sb.Append(col.HeaderText & ",")
            Next
            ' Drops the trailing comma, giving a header line such as Organisation,Error; headers
            ' are not quoted, unlike the cells.
            sb.Remove(sb.Length - 1, 1)
        End If

        sfd.Filter = "CSV files (*.csv)|*.csv" ' Set the filter to only show CSV files
        sfd.FilterIndex = 1
        sfd.RestoreDirectory = True

        If sfd.ShowDialog() = DialogResult.OK Then
            Try
                Dim filePath As String = sfd.FileName
                Using writer As New System.IO.StreamWriter(filePath)
                    ' Joining a one-element array returns that element unchanged, so this writes
                    ' the header line as built.
                    writer.WriteLine(String.Join(",", {sb.ToString()}))
                    For Each row As DataGridViewRow In dgvErrors.Rows
                        ' Skips the grid's placeholder row for new entries, which has no data.
                        If Not row.IsNewRow Then
                            Dim rowData As New System.Text.StringBuilder()
                            For Each cell As DataGridViewCell In row.Cells
                                ' Format with an empty pattern returns the string as is, so each
                                ' cell becomes "value", with inner quotes doubled: He said "hi" is
                                ' written as "He said ""hi""",.
                                rowData.AppendFormat(Format("""{0}"",", ""), cell.Value.ToString().Replace("""", """"""))
                            Next
                            ' Removes the comma after the last cell.
                            rowData.Remove(rowData.Length - 1, 1)
                            writer.WriteLine(rowData.ToString())
                        End If
                    Next
                End Using
                MessageBox.Show("CSV file saved successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Any failure while writing is reported here, and the file may already hold the
                ' rows written before it.
                MessageBox.Show("An error occurred: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        End Using
    End Sub
End Class
