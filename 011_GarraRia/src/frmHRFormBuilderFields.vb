''' <summary>
''' Lets the user move fields between an available list and a selected list, two-pane style. The
''' available list is data-bound and is rebound to a new list of EvriMex after every move. The
''' selected list holds the items directly in its Items collection. Load disables cmdNext and fills
''' the available list with four fixed fields.
''' </summary>
Public Class frmHRFormBuilderFields
    Private Sub PopulateLists()
        Dim items As New List(Of EvriMex)

        items.Add(New EvriMex("CAT", "Category"))
        items.Add(New EvriMex("DESC", "Description"))
        items.Add(New EvriMex("FROM", "From"))
        items.Add(New EvriMex("TO", "To"))

        PopulateListBox(lstAvailableFields, items)

        ' Nothing is selected after binding, so the single-include button does nothing until the
        ' user picks a field.
        lstAvailableFields.SelectedIndex = -1
    End Sub

    Private Sub PopulateListBox(ByVal lst As ListBox, ByVal data As List(Of EvriMex))
        ' Clearing DataSource first drops the old binding before the new list is attached.
        lst.DataSource = Nothing
        lst.DataSource = data
        ' Items are shown by their Value property and report their Key property as SelectedValue,
        ' so these names must match EvriMex.
        lst.DisplayMember = "Value"
        lst.ValueMember = "Key"
        lst.SelectedValue = String.Empty
    End Sub

    Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles cmdBack.Click
        Me.Close()
        Dim frmHRFormDetails As New frmHRFormBuilder
        frmHRFormDetails.Show()
    End Sub

    Private Sub cmdFinish_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

    Private Sub frmHRFormBuilderDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdNext.Enabled = False

        PopulateLists()
    End Sub

    Private Sub cmdSingleInclude_Click(sender As Object, e As EventArgs) Handles cmdSingleInclude.Click
        Dim listItem As EvriMex = CType(lstAvailableFields.SelectedItem, EvriMex)
        ' SelectedItem is Nothing when no field is picked, and then the lists are left unchanged.
        If listItem Is Nothing Then Exit Sub
        lstSelectedFields.Items.Add(listItem)
        ' lstAvailableFields is data-bound, so it is bound again to the fields left in it.
        PopulateListBox(lstAvailableFields, lstAvailableFields.Items.Cast(Of EvriMex).Where(Function(f) f IsNot listItem).ToList())
    End Sub

    Private Sub cmdMultipleInclude_Click(sender As Object, e As EventArgs) Handles cmdMultipleInclude.Click
        lstSelectedFields.Items.AddRange(lstAvailableFields.Items)

        PopulateListBox(lstAvailableFields, New List(Of EvriMex))
    End Sub

    Private Sub cmdSingleRemove_Click(sender As Object, e As EventArgs) Handles cmdSingleRemove.Click
        Dim index = lstSelectedFields.SelectedIndex
        ' SelectedIndex is -1 when nothing is picked.
        If index = -1 Then Exit Sub
        ' The item is read before RemoveAt below and goes to the end of the available fields.
        ' Including then removing Category gives Description, From, To, Category.
        PopulateListBox(lstAvailableFields, lstAvailableFields.Items.Cast(Of EvriMex).Concat({CType(lstSelectedFields.SelectedItem, EvriMex)}).ToList())
        lstSelectedFields.Items.RemoveAt(index)
    End Sub

    Private Sub cmdMultipleRemove_Click(sender As Object, e As EventArgs) Handles cmdMultipleRemove.Click
        ' Selected fields are appended after the ones still available, in their selected order.
        PopulateListBox(lstAvailableFields, lstAvailableFields.Items.Cast(Of EvriMex).Concat(lstSelectedFields.Items.Cast(Of EvriMex)).ToList())
        lstSelectedFields.Items.Clear()
    End Sub

    Private Sub cmdEditFilter_Click(sender As Object, e As EventArgs) Handles cmdEditFilter.Click

    End Sub

    Private Sub cmdAddHeader_Click(sender As Object, e As EventArgs) Handles cmdAddHeader.Click

    End Sub
End Class
