' Lets a user load, run, edit and save a SQL statement stored as a titled note in the ADMNOTES
' class. GetArguments loads the note's text and title, runs the query once if there is text, then
' opens the form modally. Test runs the query through subDisplayGrid, which binds the result to
' the grid. Save runs the statement first and stores the text and title only if it succeeds.
' Callers read Title and Id after GetArguments returns, because ShowDialog blocks until the form
' closes.
Imports GarraRia
Imports Janus.Windows.GridEX

Public Class frmSQL

#Region " Local Variables"

    Dim mbolSQLNeedsTesting As Boolean
    Dim mstrTitle As String
    Dim mstrNoteId As String

#End Region
    Public Sub GetArguments(ByRef strNoteId As String)

        'Retrieve the SQL and the preferred ID

        Dim objNotes As Object = Nothing

        mstrNoteId = strNoteId

        ' With no id passed in, an id is taken from gfncNotes before the note is read.
        If mstrNoteId = String.Empty Then
            mstrNoteId = gfncNotes(mstrNoteId)
        End If

        If gfncOpenClass("ADMNOTES", objNotes) Then
            'Get the note text
            txtSQL.Text = objNotes.GetNoteText(mstrNoteId)
            txtTitle.Text = objNotes.GetNoteTitle(mstrNoteId)
            mstrTitle = txtTitle.Text
            If txtSQL.Text <> String.Empty Then
                ' The handler is called directly with Nothing arguments, so results for a stored
                ' statement show before the dialog opens.
                cmdTest_Click(Nothing, Nothing)
            End If
        End If

        Me.ShowDialog()

    End Sub

    Private Sub frmSQL_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        'Adjust width of Gridex

        If Me.Width <= 454 Then Me.Width = 454
        ' The form has a minimum size, and the grid follows it: a width of 454 gives a grid 421
        ' wide.
        If Me.Height <= 436 Then Me.Height = 436

        gexMain.Width = Me.Width - 33
        gexMain.Height = Me.Height - gexMain.Top - 46

    End Sub
    Private Sub subDisplayGrid()

        Dim struSQL As String
        Dim dtsSQL As New DataSet
        Dim strGridName As String

        If txtSQL.Text = String.Empty Then
            gsubMessage("Please enter a valid SQL statement", "Drarovik HR")
            Exit Sub
        End If

        struSQL = txtSQL.Text

        ' Fetch the SQL statement in a dataset

        gexMain.DataSource = Nothing
        ' The old structure is cleared so columns from an earlier query don't carry over to a
        ' different result set.
        gexMain.ClearStructure()

        If gfncEnquiryDataSet(struSQL, dtsSQL) Then

            If Not IsNothing(dtsSQL) Then
                ' Bind the dataset to the grid
                With gexMain
                    ' Results are read from the table named "DATASET" in the returned dataset.
                    .DataSource = dtsSQL.Tables("DATASET")
                    .RetrieveStructure(True)
                    .VisualStyle = VisualStyle.Office2007
                    .AlternatingColors = True
                    .GridLines = GridLines.Both
                    .GroupByBoxVisible = False
                    .AllowEdit = InheritableBoolean.False
                    .ColumnAutoResize = True
                End With
            End If

            ' The grid layout is chosen by the entity name that gfncExtractEntity takes from the
            ' SQL text.
            strGridName = gfncExtractEntity(struSQL)

            gsubPrepareGrid(gexMain, strGridName, EMP_ID)

        Else

            gsubError("SQL Failed")

        End If

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        subDisplayGrid()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim dtsSQL As New DataSet
        Dim objNotes As Object

        ' Running the statement is the validation step, so a failing query stops the save before
        ' the text or title is checked.
        If Not gfncEnquiryDataSet(txtSQL.Text, dtsSQL) Then
            gsubError("Cannot save invalid SQL statement.")
            Exit Sub
        End If

        If txtSQL.Text = String.Empty Then
            gsubMessage("Please enter a valid SQL statement", "Drarovik HR")
            Exit Sub
        End If

        If txtTitle.Text = String.Empty Then
            gsubMessage("Please enter a valid title to identify the SQL statement", "Drarovik HR")
            Exit Sub
        End If

        objNotes = Nothing

        ' An id is only allocated when the note doesn't have one yet.
        If mstrNoteId = String.Empty Then mstrNoteId = gfncNotes(mstrNoteId)
        mstrTitle = txtTitle.Text

        If gfncOpenClass("ADMNOTES", objNotes) Then
            objNotes.UpdateNoteText(mstrNoteId, txtSQL.Text)
            objNotes.UpdateNoteTitle(mstrNoteId, txtTitle.Text)
        End If

        Me.Close()

    End Sub

    Private Sub txtSQL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSQL.KeyPress

        mbolSQLNeedsTesting = True

    End Sub

    ''' <summary>
    ''' This returns the title as last loaded or saved, not unsaved edits in the title box.
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            Title = mstrTitle
        End Get
    End Property

    ''' <summary>
    ''' If no id was passed in, this returns the id allocated during loading or saving.
    ''' </summary>
    Public ReadOnly Property Id() As String
        Get
            Id = mstrNoteId
        End Get
    End Property
End Class
