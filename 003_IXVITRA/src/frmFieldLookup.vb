' A modal picker that lets the user choose a column name from a web-service template result and
' copy it into a caller's textbox. GetArguments loads the search criteria for a numeric template
' id, runs the template and fills the gexFields list with one "name=name" entry per result column.
' It then shows the form modally. Select sets mbolSetVal to True and Close sets it to False, and
' only True copies the chosen value back.
Option Strict Off
Option Explicit On

Imports GarraRia.AgressoWebService
Imports GarraRia.HRFieldFunctions
Imports GarraRia.DotNetFunctions
Imports GarraRia.GlobalEnvironment

Public Class frmFieldLookup
    ''' <summary>
    ''' Set by the two buttons just before the form closes; read once ShowDialog returns.
    ''' </summary>
    Dim mbolSetVal As Boolean = False

    Public Sub GetArguments(ByRef objParentControl As TextBox, ByVal strTemplateId As String)
        Dim strFields As String
        Dim i As Integer, info As Object
        Dim objTemplateResult As New DataSet

        Dim intTemplateId As Long

        strFields = ""
        If strTemplateId <> "" Then
            ' An empty or non-numeric id returns at once, without calling the service or showing
            ' the dialog.
            If IsNumeric(strTemplateId) = True Then
                intTemplateId = CLng(strTemplateId)
                info = mobjWebService.GetSearchCriteria(intTemplateId, True, mobjWSCredentials)
                ' This shared input object is reused, so each call overwrites its template id and
                ' criteria before the template runs.
                With mobjInputForTemplateResult
                    .TemplateId = intTemplateId
                    .SearchCriteriaPropertiesList = info.SearchCriteriaPropertiesList
                End With

                objTemplateResult = mobjWebService.GetTemplateResultAsDataSet(mobjInputForTemplateResult, mobjWSCredentials).TemplateResult
                For i = 0 To objTemplateResult.Tables(0).Columns.Count - 1
                    ' With columns A and B this builds "A=A;B=B;", and the next line trims the
                    ' final ";" to give "A=A;B=B".
                    strFields = strFields & objTemplateResult.Tables(0).Columns(i).ColumnName & "=" & objTemplateResult.Tables(0).Columns(i).ColumnName & ";"
                Next i
                strFields = Mid(strFields, 1, Len(strFields) - 1)

                gsubPopulateDDLFromStringArray(Me.gexFields, strFields)

                ' Blocks until cmdSelect or cmdClose closes the form.
                ShowDialog()
                If mbolSetVal Then objParentControl.Text = Me.gexFields.GetValue(1)
            End If
        End If
    End Sub

#Region "Form Buttons"
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        mbolSetVal = False
        Me.Close()
    End Sub


    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        mbolSetVal = True
        Me.Close()
    End Sub
#End Region
End Class
