' Runs a five-panel wizard that creates empty HESA contract records for employees picked either by
' a browser template or by a stored SQL statement. subMoveTabs shows one panel at a time and
' refreshes labels and buttons through subDisplayTabBits. On Finish it hands off to
' subCreateEvent. Panels 2 and 3 are alternatives chosen on panel 1. Panels 4 and 5 pick which
' result column holds the employee reference and which holds the contract identifier, listing the
' template's or the SQL's columns. subCreateEvent validates these choices, builds separated ID
' lists and passes them as arguments to CreateEmpty on the PNLEMPHESAP class.
Imports GarraRia.GlobalEnvironment
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Public Class frmCreateEmpty

    ' Template variables
    Private mlngTemplateId As Long = -1
    ''' <summary>
    ''' Template whose columns are currently loaded in the two field dropdowns, so the same template
    ''' is not reloaded; reset to -1 when SQL columns replace them.
    ''' </summary>
    Private mlngLastTemplateId As Long = -1

    ''' <summary>
    ''' Stays 0 until the first activation, which is how the Activated handler knows the panels
    ''' still need laying out.
    ''' </summary>
    Private mintTotalTabs As Integer = 0
    ''' <summary>
    ''' Panel now shown, 1 to 5; it is 0 before the first move so that the initial Next lands on
    ''' panel 1.
    ''' </summary>
    Private mintCurrentTab As Integer = 0

    ''' <summary>
    ''' Note id of the chosen SQL statement; it is handed to the SQL picker and used to rerun that
    ''' statement for columns and ID lists.
    ''' </summary>
    Private mstrNOTE_ID As String

    'Object reference to the template lookup
    Private frmTemplateLookup As New GarraRia.frmTemplateLookup

    Private Sub frmCreateEmpty_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, but subActivate sets the total to 5,
        ' so the layout runs only once.
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub

    Private Sub frmCreateEmpty_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        picQLX.ImageLocation = GarraRia.DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")

        ' show the form!
        Me.Visible = True

    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        ' close the form
        Me.Close()

    End Sub

    Private Sub cmdBack_Click(sender As System.Object, e As System.EventArgs) Handles cmdBack.Click
        subMoveTabs("B", -1)
    End Sub
    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click
        subMoveTabs("N", -1)
    End Sub
    ''' <summary>
    ''' Back from 2 or 3 returns to 1, from 4 to 2 for Browser or else 3, and from 5 to 4. Next from
    ''' 2 skips to 4 because 3 is the SQL alternative. A positive intTabToActivate jumps straight to
    ''' that panel.
    ''' </summary>
    Private Sub subMoveTabs(ByVal strAction As String, Optional ByVal intTabToActivate As Integer = -1)
        Dim intNewTab As Integer = 0

        ' Leaving panel 1 always goes to the panel of the chosen source; Back is disabled on panel
        ' 1, so only Next gets here.
        If mintCurrentTab = 1 Then
            If optBrowser.Checked Then
                intTabToActivate = 2
            End If
            If optSQL.Checked Then
                intTabToActivate = 3
            End If
        End If

        If intTabToActivate = -1 Then
            If strAction = "B" Then
                If mintCurrentTab = 2 Or mintCurrentTab = 3 Then
                    intNewTab = 1
                End If

                ' Example: Back from 4 gives 3 here, and the next check then overrides it to 2
                ' when Browser is chosen.
                If mintCurrentTab > 1 And intNewTab = 0 Then
                    intNewTab = mintCurrentTab - 1
                End If

                If mintCurrentTab = 4 And optBrowser.Checked Then
                    ' can only get to here if chosen Browser
                    intNewTab = 2
                End If


            Else
                ' On the last panel no new panel is found, so intNewTab stays 0 and the Finish
                ' branch below runs.
                If mintCurrentTab < mintTotalTabs Then
                    intNewTab = mintCurrentTab + 1
                End If
                If mintCurrentTab = 2 Then
                    intNewTab = 4
                End If
            End If
        Else
            ' come here to go to a specific tab
            intNewTab = intTabToActivate
        End If

        If intNewTab > 0 Then
            tabPanel1.Visible = False
            tabPanel2.Visible = False
            tabPanel3.Visible = False
            tabPanel4.Visible = False
            tabPanel5.Visible = False

            Select Case intNewTab
                Case 1
                    tabPanel1.Visible = True
                Case 2
                    tabPanel2.Visible = True
                Case 3
                    tabPanel3.Visible = True
                Case 4
                    tabPanel4.Visible = True
                Case 5
                    tabPanel5.Visible = True
            End Select

            mintCurrentTab = intNewTab

            ' Columns are loaded only when moving forward onto panel 4, so Back from 5 keeps the
            ' user's selections.
            If intNewTab = 4 And strAction = "N" Then
                Cursor.Current = Cursors.WaitCursor
                subPopulateFieldLists()
                Cursor.Current = Cursors.Default
            End If

            subDisplayTabBits()
        Else
            If strAction = "N" And mintCurrentTab = mintTotalTabs Then
                subCreateEvent()
            End If
        End If
    End Sub
    Private Sub subPopulateFieldLists()
        Dim objData As New DataSet
        Dim count As Integer
        Dim SearchCriteria As Object

        ' Reloads only when a template is chosen and it differs from the one already loaded;
        ' clearing the lists also drops any current selections.
        If optBrowser.Checked AndAlso mlngTemplateId <> -1 AndAlso mlngTemplateId <> mlngLastTemplateId Then

            ddlEMP_ID.SelectedIndex = -1
            ddlCONTRACT_ID.SelectedIndex = -1
            ddlEMP_ID.Items.Clear()
            ddlCONTRACT_ID.Items.Clear()
            ' Runs the template through the web service with its own search criteria and offers
            ' only the result's column names as choices for both fields.
            SearchCriteria = mobjWebService.GetSearchCriteria(mlngTemplateId, True, mobjWSCredentials)
            Dim input As Object = mobjInputForTemplateResult
            input.TemplateId = mlngTemplateId
            input.SearchCriteriaPropertiesList = SearchCriteria.SearchCriteriaPropertiesList

            objData = mobjWebService.GetTemplateResultAsDataSet(input, mobjWSCredentials).TemplateResult
            For count = 0 To objData.Tables(0).Columns.Count - 1
                ddlEMP_ID.Items.Add(objData.Tables(0).Columns(count).ColumnName)
                ddlCONTRACT_ID.Items.Add(objData.Tables(0).Columns(count).ColumnName)
            Next count
            mlngLastTemplateId = mlngTemplateId
        End If
    End Sub
    Private Sub cmdSQL_Click(sender As System.Object, e As System.EventArgs) Handles cmdSQL.Click
        Dim frmChild As New frmSQL

        ' Set the SQL form as the owner
        frmChild.Owner = Me
        ' Set the arguments for the SQL form

        frmChild.GetArguments(mstrNOTE_ID)


        ' Ok pressed to get the details
        mstrNOTE_ID = frmChild.Id

        ' Make the tag the note_id and text the title
        txtSQL.Tag = mstrNOTE_ID
        txtSQL.Text = frmChild.Title

        ' Close the form.
        frmChild.Dispose()
        ' Reruns the chosen statement to fill the field dropdowns; with no id chosen it only shows
        ' a message.
        subPopulateCombosFromSQL(mstrNOTE_ID)

    End Sub
    Private Sub cmdTemplateLookup_Click(sender As System.Object, e As System.EventArgs) Handles cmdTemplateLookup.Click
        'Browser/template lookup
        Dim strTag As String
        Try
            ' Tag holds the template id set by the lookup; comparing it before and after the
            ' lookup shows whether the user picked a different template.
            strTag = CType(txtQUERY_ID.Tag, String)
            'Get the arguments
            frmTemplateLookup.GetArguments(txtQUERY_ID, mobjWebService, mobjWSCredentials)

            If strTag <> CType(txtQUERY_ID.Tag, String) And CType(txtQUERY_ID.Tag, String) <> "" Then
                ' The Tag is converted implicitly to Long; a failure in the lookup or in this
                ' conversion lands in the Catch.
                mlngTemplateId = txtQUERY_ID.Tag
            End If
        Catch
            gsubError("Browser not available", True)
        End Try

    End Sub
    Private Sub subPopulateCombosFromSQL(ByVal strNoteId As String)
        Dim objData As New DataSet
        Dim count As Integer
        Dim strFieldList As String = ""
        Dim strNoteText As String

        ' Each failure path shows a message and leaves the dropdowns unchanged.
        If strNoteId = "" Then
            gsubMessage("No valid SQL available", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            strNoteText = gfncNoteText(strNoteId)
            If strNoteText = "" Then
                gsubMessage("No valid SQL available", "Drarovik HR", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            If Not gfncEnquiryDataSet(strNoteText, objData) Then
                gsubMessage("Invalid SQL statement", "Drarovik HR", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ddlEMP_ID.Items.Clear()
            ddlCONTRACT_ID.Items.Clear()
            ' The dropdowns now hold SQL columns, so forgetting the loaded template makes a later
            ' switch back to Browser reload the template's columns.
            mlngLastTemplateId = -1

            strFieldList = "-!-"
            For count = 0 To objData.Tables(0).Columns.Count - 1
                strFieldList = strFieldList & objData.Tables(0).Columns(count).ColumnName & "-!-"
                ddlEMP_ID.Items.Add(objData.Tables(0).Columns(count).ColumnName)
                ddlCONTRACT_ID.Items.Add(objData.Tables(0).Columns(count).ColumnName)
            Next count

        End If


    End Sub
    Private Sub subDisplayTabBits()
        Dim strTextToDisplay As String
        Dim strParameter As String
        Dim strTemp As String

        subTabLabels()

        If mintCurrentTab > 1 Then
            cmdBack.Enabled = True
        Else
            cmdBack.Enabled = False
        End If
        If mintCurrentTab < mintTotalTabs Then
            cmdNext.Text = "Next >"
        Else
            cmdNext.Text = "Finish"
        End If

        ' When nothing is selected yet, the default comes from a stored parameter: RES_FIELD for
        ' the employee field on panel 4 and DEF_CONSEQ for the contract field on panel 5.
        If mintCurrentTab = 4 Then
            If ddlEMP_ID.SelectedIndex < 0 Then
                strTemp = ""
                strParameter = gGetParameter("", "PNL", "RES_FIELD", strTemp, "")
                ddlEMP_ID.SelectedItem = strParameter
            End If
        End If
        If mintCurrentTab = 5 Then
            If ddlCONTRACT_ID.SelectedIndex < 0 Then
                strTemp = ""
                strParameter = gGetParameter("", "PNL", "DEF_CONSEQ", strTemp, "")
                ddlCONTRACT_ID.SelectedItem = strParameter
            End If
        End If

        ' Panels 2 and 3 are alternatives, so the user sees four pages: panel 3 shows as page 2,
        ' panel 4 as page 3 and panel 5 as page 4, each out of 4.
        If mintCurrentTab > 2 Then
            strTextToDisplay = " Page " & CStr(mintCurrentTab - 1) & " of " & CStr(mintTotalTabs - 1)
        Else
            strTextToDisplay = " Page " & CStr(mintCurrentTab) & " of " & CStr(mintTotalTabs - 1)
        End If

        objStatusLabel.Text = strTextToDisplay

    End Sub

    ''' <summary>
    ''' Stacks all five panels at the same position and size, all hidden, then Next moves from 0 to
    ''' panel 1.
    ''' </summary>
    Private Sub subActivate()
        tabPanel1.Visible = False
        tabPanel1.Left = 12
        tabPanel1.Top = 174
        tabPanel1.Width = 387
        tabPanel1.Height = 155

        tabPanel2.Visible = False
        tabPanel2.Left = 12
        tabPanel2.Top = 174
        tabPanel2.Width = 387
        tabPanel2.Height = 155

        tabPanel3.Visible = False
        tabPanel3.Left = 12
        tabPanel3.Top = 174
        tabPanel3.Width = 387
        tabPanel3.Height = 155

        tabPanel4.Visible = False
        tabPanel4.Left = 12
        tabPanel4.Top = 174
        tabPanel4.Width = 387
        tabPanel4.Height = 155

        tabPanel5.Visible = False
        tabPanel5.Left = 12
        tabPanel5.Top = 174
        tabPanel5.Width = 387
        tabPanel5.Height = 155

        mintTotalTabs = 5
        mintCurrentTab = 0

        subMoveTabs("N", -1)
    End Sub

    Private Sub subTabLabels()
        Dim strHelpText As String

        lblMainTitle.Text = "Create Empty Staff Contract Records"

        lblSecondTitle.Text = "This wizard creates new HESA contract records with empty fields for all employees selected by the browser"

        fraHelp.Text = ""
        lblHelp.Text = ""
        strHelpText = ""

        ' The Integer is compared with string literals through implicit conversion, so the cases
        ' match panels 1 to 5.
        Select Case mintCurrentTab
            Case "1"
                fraHelp.Text = " Data Source "
                strHelpText = vbNewLine & "Select the data source from which you will get the list of employees and contracts for which empty HESA contract records are to be created."
            Case "2"
                fraHelp.Text = " Browser Template "
                strHelpText = vbNewLine & "Select the browser template which defines the list of employees and contracts for which empty HESA contract records are to be created."
            Case "3"
                fraHelp.Text = " SQL Statement "
                strHelpText = vbNewLine & "Select the SQL Statement which defines the list of employees and contracts for which empty HESA contract records are to be created."
            Case "4"
                fraHelp.Text = " Employee Reference "
                strHelpText = vbNewLine & "Please select the field on the browser which corresponds to the employee reference."
            Case "5"
                fraHelp.Text = " Contract Identifier "
                strHelpText = vbNewLine & "Please select the field that corresponds to the contract identifier."
        End Select

        lblHelp.Text = strHelpText

    End Sub

    Private Sub subCreateEvent()
        ' come here as the user asked to Create contract records
        ' validate :
        Dim strRecords As String = ""
        Dim intTabToGoTo As Integer = -1
        Dim objClass As Object = New Object
        Dim strArguments As String
        Dim strEMP_ID_LIST As String = ""
        Dim strCON_ID_LIST As String = ""

        ' The checks run in order and later ones overwrite earlier ones, so a missing field choice
        ' wins; for example, Browser with no template and no employee field sends the user to
        ' panel 4, not 2.
        If optBrowser.Checked Then
            If mlngTemplateId = -1 Then
                intTabToGoTo = 2
            End If
        Else
            If mstrNOTE_ID = "" Then
                If optSQL.Checked Then
                    intTabToGoTo = 3
                End If
            End If
        End If

        If ddlEMP_ID.Text = "" Then
            intTabToGoTo = 4
        Else
            If ddlCONTRACT_ID.Text = "" Then
                intTabToGoTo = 5
            End If
        End If

        If intTabToGoTo < 1 Then
            strRecords = "CONTRACT"
        End If


        If intTabToGoTo > 0 Then
            ' move to that screen to allow the user to fix the problem
            subMoveTabs("N", intTabToGoTo)
            mintCurrentTab = intTabToGoTo
            subDisplayTabBits()
            gsubError("004", True)
        Else
            ' Proceeds only if the user confirms; DoEvents lets the status text paint before the
            ' long run starts.
            If gfncContinue("", False) Then
                objStatusLabel.Text = "Creating contract records, this process may take a few minutes..."
                Application.DoEvents()

                Cursor.Current = Cursors.WaitCursor
                If optBrowser.Checked = True Then
                    ' get the list of emp_ids from the template
                    strEMP_ID_LIST = gfncEmpIdList(mlngTemplateId, ddlEMP_ID.Text)
                    strCON_ID_LIST = gfncEmpIdList(mlngTemplateId, ddlCONTRACT_ID.Text)
                Else
                    ' For SQL the stored statement is rerun once for each list.
                    strEMP_ID_LIST = fncListFromDataSet(mstrNOTE_ID, ddlEMP_ID.Text)
                    strCON_ID_LIST = fncListFromDataSet(mstrNOTE_ID, ddlCONTRACT_ID.Text)
                End If

                strArguments = ""

                ' An empty employee list skips the call entirely and reports zero contracts.
                If strEMP_ID_LIST <> "" Then
                    Call gsubAddArgument(strArguments, "QUERY_ID", "")
                    Call gsubAddArgument(strArguments, "EMP_ID_LIST", strEMP_ID_LIST)
                    Call gsubAddArgument(strArguments, "CON_ID_LIST", strCON_ID_LIST)
                    Call gsubAddArgument(strArguments, "RECORDS", strRecords)

                    If gfncOpenClass("PNLEMPHESAP", objClass) Then
                        objClass.CreateEmpty(strArguments)

                    End If
                    objClass = Nothing

                    ' The created count is read from the CONTRACTS entry of strArguments after
                    ' CreateEmpty returns.
                    strRecords = gfncGetArgument(strArguments, "CONTRACTS") & " Contract record(s) created."
                Else
                    strRecords = "No valid records found. (0) Contracts created"
                End If

                objStatusLabel.Text = strRecords
                Cursor.Current = Cursors.Default

            End If
        End If
    End Sub
    ''' <summary>
    ''' Reruns the stored SQL statement and joins the trimmed values of the named column across all
    ''' rows with -!- between them. It returns empty when the note has no text or the query fails.
    ''' </summary>
    Function fncListFromDataSet(ByVal strNoteId As String, ByVal strEmpIdFieldName As String) As String
        Dim objData As New DataSet
        Dim strEmpId As String
        Dim strNoteText As String
        Dim strList As String = ""

        strNoteText = gfncNoteText(strNoteId)

        If strNoteText = "" Then
            fncListFromDataSet = ""
            Exit Function
        Else
            If Not gfncEnquiryDataSet(strNoteText, objData) Then
                fncListFromDataSet = ""
                Exit Function
            End If

            For Each row As System.Data.DataRow In objData.Tables(0).Rows
                strEmpId = Trim$((row(strEmpIdFieldName)).ToString() & "")
                strList = strList & "-!-" & strEmpId
            Next

            ' Each value was prefixed with the 3-character separator, so dropping the first 3
            ' characters removes the leading one. Rows A1 and B2 give -!-A1-!-B2, which is
            ' returned as A1-!-B2, and no rows give an empty string.
            strList = Mid$(strList, 4)

            fncListFromDataSet = strList
        End If
    End Function

End Class
