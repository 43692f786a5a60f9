Imports GarraRia

''' <summary>
''' Shows a dictionary of exceptions as rows in a checkbox list view and opens a detail dialog for a
''' double-clicked row. GetArguments must be called after construction, because it keeps the
''' dictionary reference and is the only path that builds the columns and rows. Each row's Tag holds
''' its Exception, and rows whose dictionary value is "NEW" get a highlight colour. The details
''' dialog receives the whole selected ListViewItem.
''' </summary>
Public Class NotifDisplay
    Dim CallingNotifButton As Generic.Dictionary(Of Exception, String)
    Public Sub New()
        InitializeComponent()
    End Sub


    Public Sub GetArguments(ByRef notif As Generic.Dictionary(Of Exception, String))
        CallingNotifButton = notif
        LoadList(CallingNotifButton)

    End Sub

    Private Sub LoadList(ByVal errorlist As Generic.Dictionary(Of Exception, String))

        'Manually create the headings in the ListView
        LstErrorList.Columns.Add("Error Type")
        LstErrorList.Columns.Add("Error Message")
        LstErrorList.HeaderStyle = ColumnHeaderStyle.Clickable

        'Some formatting
        With LstErrorList
            .View = View.Details
            .CheckBoxes = True
            .GridLines = True
            .FullRowSelect = True
            .HideSelection = False

            'Set the widths of my columns to 30% and 70%
            .Columns(0).Width = 0.3 * .Width
            .Columns(1).Width = 0.7 * .Width

        End With

        'load all error items
        For Each pair In errorlist
            Dim itm As ListViewItem = LstErrorList.Items.Add(pair.Key.ToString)
            itm.SubItems.Add(pair.Key.Message.ToString)
            ' The Exception object rides in the Tag so that the details dialog can reach more than
            ' the two displayed strings.
            itm.Tag = pair.Key

            'Highlight new errors!
            If pair.Value = "NEW" Then
                ' The item just added is always last, so Count - 1 indexes the same item as itm.
                LstErrorList.Items(LstErrorList.Items.Count - 1).BackColor = Drawing.Color.Honeydew
            End If
        Next
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub LstErrorList_DoubleClick(sender As Object, e As EventArgs) Handles LstErrorList.DoubleClick
        If LstErrorList.SelectedItems.Count < 2 Then
            Dim frmerror As New NotifDisplayDetails
            Dim selectedException As ListViewItem
            selectedException = LstErrorList.SelectedItems(0)

            ' The whole ListViewItem is passed, so the dialog can read both the subitem text and
            ' the Exception in its Tag.
            frmerror.GetArguments(selectedException)
            HRScreenFunctions.gsubSetFormIcon(frmerror)
            frmerror.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is disposed here once the
            ' dialog returns.
            frmerror.Dispose()
        End If
    End Sub

End Class
