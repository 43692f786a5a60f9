' Displays the result of a stored query template in a grid docked inside the parent window. The
' template id lives in txtQUERY_ID.Tag: the lookup button may change it, and cmdRefresh_Click
' reads it to load the data. Loading first fetches the template's search criteria from the web
' service, then requests the template result. Any failure clears the grid and reports "Browser not
' available".
Imports GarraRia

Public Class frmBrowserView
#Region "Class Members"
#End Region
#Region "Class Methods"
    ''' <summary>
    ''' Docks into mobjParentWindow before showing, so the form appears already placed.
    ''' </summary>
    Public Sub GetArguments()
        gsubDockForm(Me, mobjParentWindow)
        Me.BringToFront()
        Me.Show()
    End Sub
    Private Sub cmdTemplateLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplateLookup.Click
        Dim strPreviousTemplateId As String

        Try

            ' Keeps the old id so a changed selection can be detected once the lookup closes.
            strPreviousTemplateId = CStr(txtQUERY_ID.Tag)

            With New frmTemplateLookup
                ' The lookup gets the text box itself, so any selection shows up in its Tag.
                .GetArguments(txtQUERY_ID, Nothing, Nothing)
                .Dispose()
            End With

            ' Reloads only on a real, non-empty change, e.g. "12" to "15", but not "12" to "12" or
            ' to "".
            If (strPreviousTemplateId <> CStr(txtQUERY_ID.Tag) And CStr(txtQUERY_ID.Tag) <> "") Then
                If CStr(txtQUERY_ID.Tag) <> "" Then
                    cmdRefresh_Click(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ' Clearing the structure too leaves no stale columns from an earlier template.
            gexMain.DataSource = Nothing
            gexMain.ClearStructure()
            gsubError("Browser not available", True)
        End Try

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        Dim dtDataSet As New DataSet()
        Dim dsResult As New Object
        Dim lngTemplateId As Long
        Dim objInput As Object
        Dim objMetaDataDef As Object
        Dim objScPr As Object
        Dim objSorProp As Object
        Dim objCriteriaProp As Object
        Dim dicCriteriaList As Object
        Dim colAssignValueList As Collection
        Dim strColName As String
        Dim colAssignValue As Object
        Dim listIndex As Integer
        Dim list As Object
        Dim objInputResult As Object
        Dim objSearchCriteriaRes As Object
        Dim vnt As Object

        ' An empty or non-numeric id, such as "abc", exits quietly with no error.
        If Len(txtQUERY_ID.Tag) = 0 Then Exit Sub
        If IsNumeric(txtQUERY_ID.Tag) = False Then Exit Sub

        lngTemplateId = CLng(txtQUERY_ID.Tag)

        Try
            Cursor.Current = Cursors.WaitCursor

            '*****  This section is needed to get the default values for restrictionVariable that is defined in the Template
            vnt = mobjWebService.GetSearchCriteria(lngTemplateId, True, mobjWSCredentials)

            ' Reuses the shared input object and fills in the criteria, so the template's default
            ' restriction values go into the query.
            objInput = mobjInputForTemplateResult
            objInput.TemplateId = lngTemplateId
            objInput.SearchCriteriaPropertiesList = vnt.SearchCriteriaPropertiesList
            objSearchCriteriaRes = mobjWebService.GetTemplateResultAsDataSet(objInput, mobjWSCredentials).TemplateResult

            '*****

            gexMain.DataSource = objSearchCriteriaRes.Tables(0)

            With gexMain
                ' Rebuilds the columns from each new table, since templates can return different
                ' columns.
                .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                .AlternatingColors = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                For Each lngColumn As Janus.Windows.GridEX.GridEXColumn In gexMain.RootTable.Columns
                    lngColumn.AutoSize()
                Next
            End With
            Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch
            ' The wait cursor is reset here too, because the reset inside Try is skipped on an
            ' error.
            gexMain.DataSource = Nothing
            gexMain.ClearStructure()
            Cursor.Current = System.Windows.Forms.Cursors.Default
            gsubError("Browser not available", True)
        End Try

    End Sub
#End Region 'Methods
End Class
