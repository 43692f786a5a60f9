' Runs a five-page wizard that collects a record type, a browser template, a data item and from/to
' values, then hands them to a late-bound class whose Flood method amends that data item for the
' employees the template returns. Load fills the template combo, and the first Activated event
' stacks the five panels and opens page 1. Back and Next both go through subMoveTabs, which shows
' one panel, updates mintCurrentTab and calls subDisplayTabBits to refresh the buttons, help text
' and status bar. Pressing Next on the last page calls subCreateEvent instead, which validates the
' inputs, builds the argument string and reports how many employees were amended.
Option Explicit On

Imports System.Data.SqlClient
Imports GarraRia
Imports System.Data
Imports System.Drawing

Public Class frmGlobalFlood

    ''' <summary>
    ''' Stays 0 until subActivate sets it to 5, and the Activated handler relies on that 0 to run
    ''' setup only once.
    ''' </summary>
    Dim mintTotalTabs As Integer = 0
    ''' <summary>
    ''' One-based number of the panel currently shown; 0 means no panel has been shown yet.
    ''' </summary>
    Dim mintCurrentTab As Integer = 0
    Dim mobjOwnerQLXForm As Object
    ''' <summary>
    ''' Activated fires every time the form regains focus, so the guard keeps later activations from
    ''' resetting the wizard to page 1.
    ''' </summary>
    Private Sub frmTemplateWizard_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub

    Private Sub frmTemplateWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        picQLX.ImageLocation = DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")

        Dim dsTemplates As New DataSet

        ' Both template filters are empty strings here, and the first table of the result becomes
        ' the combo's data source.
        dsTemplates = CType(modApp.gfncGetTemplates("", ""), DataSet)

        'Centralized procedure (removed from frmtemplatewizard
        Try
            Me.cboQUERY_ID.DataSource = dsTemplates.Tables(0)

            Dim intColumn As Int16
            With Me.cboQUERY_ID
                gsubListBoxFormat(Me.cboQUERY_ID, True)

                ' Every grid column except "description" is hidden, so the user sees only template
                ' descriptions while template_id stays readable through GetValue in
                ' subCreateEvent.
                For intColumn = CType(0, Int16) To CType(.RootTable.Columns.Count - 1, Int16)
                    If .RootTable.Columns(intColumn).Key = "description" Then
                        .RootTable.Columns(intColumn).Visible = True
                        .RootTable.Columns(intColumn).Caption = "Available Browser Templates"
                    Else
                        .RootTable.Columns(intColumn).Visible = False
                    End If
                Next
            End With

        Catch objError As Exception
            ' Exit Sub here skips Me.Visible = True, so a failure while binding templates leaves
            ' the visibility setting unchanged.
            MsgBox("Error " & Err.Description.ToString & " has occurred in " & Err.Source.ToString)
            Exit Sub
        End Try

        Me.Visible = True

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        subMoveTabs("B")
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        subMoveTabs("N")
    End Sub

    ''' <summary>
    ''' strAction is "B" for back or anything else for next; a non-negative intTabToActivate
    ''' bypasses both and jumps straight to that page. For example, "N" on page 2 of 5 moves to 3,
    ''' "B" on page 1 leaves the target at 0 and does nothing, and "N" on page 5 of 5 also leaves 0
    ''' but falls into the Finish branch.
    ''' </summary>
    Private Sub subMoveTabs(ByVal strAction As String, _
                         Optional ByVal intTabToActivate As Integer = -1)

        'Check if we should be doing anything
        Dim intMoveToTab As Integer = 0
        If intTabToActivate = -1 Then
            If strAction = "B" Then
                If mintCurrentTab > 1 Then
                    intMoveToTab = mintCurrentTab - 1
                End If
            Else
                If mintCurrentTab < mintTotalTabs Then
                    intMoveToTab = mintCurrentTab + 1
                End If
            End If
        Else
            intMoveToTab = intTabToActivate
        End If

        ' A target of 0 means no move is possible, and only "N" on the last page turns that into a
        ' submission.
        If intMoveToTab > 0 Then
            'Hide all tabs 
            Me.tabPanel1.Visible = False
            Me.tabPanel2.Visible = False
            Me.tabPanel3.Visible = False
            Me.tabPanel4.Visible = False
            Me.tabPanel5.Visible = False

            'Show specific stuff
            Select Case intMoveToTab
                Case 1
                    'Activate.
                    Me.tabPanel1.Visible = True
                Case 2
                    'Activate.
                    Me.tabPanel2.Visible = True
                Case 3
                    'Activate.
                    Me.tabPanel3.Visible = True
                Case 4
                    'Activate.
                    Me.tabPanel4.Visible = True
                Case 5
                    'Activate.
                    Me.tabPanel5.Visible = True
            End Select

            ' Must be set before subDisplayTabBits, which reads it to choose the help text, button
            ' states and status caption.
            mintCurrentTab = intMoveToTab

            'Display Relevant Informaiton.
            subDisplayTabBits()

            Exit Sub

        Else
            'Moving beyond furthest/back
            If strAction = "N" And mintCurrentTab = mintTotalTabs Then
                'Create Event
                subCreateEvent()
                'Run event 
                Exit Sub
            End If
        End If

    End Sub

    Private Sub subDisplayTabBits()

        'Display the relevant bits
        subTabLabels()

        ' Back is disabled on page 1, and Next is relabelled "Finish" on the last page because the
        ' next press there calls subCreateEvent.
        If mintCurrentTab > 1 Then
            Me.cmdBack.Enabled = True
        Else
            Me.cmdBack.Enabled = False
        End If

        If mintCurrentTab < mintTotalTabs Then
            Me.cmdNext.Text = "Next >"
        Else
            Me.cmdNext.Text = "Finish"
        End If

        Dim strStatusBarCaption As String
        ' For example, on the third page this yields " Page 3 of 5".
        strStatusBarCaption = " Page " & CType(mintCurrentTab, String) & _
               " of " & CType(mintTotalTabs, String)

        Me.objStatusLabel.Text = strStatusBarCaption

    End Sub

    Private Sub subActivate()

        'Set up panels to be same place, hide others
        Me.tabPanel1.Visible = True
        ' Each panel gets the same position and size so they stack exactly, and only the first
        ' starts visible.
        Me.tabPanel1.Left = 13
        Me.tabPanel1.Top = 207
        Me.tabPanel1.Width = 387
        Me.tabPanel1.Height = 155
  

        Me.tabPanel2.Visible = False
        Me.tabPanel2.Left = 13
        Me.tabPanel2.Top = 207
        Me.tabPanel2.Width = 387
        Me.tabPanel2.Height = 155

        Me.tabPanel3.Visible = False
        Me.tabPanel3.Left = 13
        Me.tabPanel3.Top = 207
        Me.tabPanel3.Width = 387
        Me.tabPanel3.Height = 155

        Me.tabPanel4.Visible = False
        Me.tabPanel4.Left = 13
        Me.tabPanel4.Top = 207
        Me.tabPanel4.Width = 387
        Me.tabPanel4.Height = 155

        Me.tabPanel5.Visible = False
        Me.tabPanel5.Left = 13
        Me.tabPanel5.Top = 207
        Me.tabPanel5.Width = 387
        Me.tabPanel5.Height = 155

        ' Resetting the current page to 0 lets the following "N" compute a target of 1, which
        ' opens the first page.
        mintTotalTabs = 5
        mintCurrentTab = 0

        subMoveTabs("N")

    End Sub

    Private Sub subTabLabels()
        '
        ' Procedure:        frmTemplateWizard.subTabLabels
        ' Description:      Text based on page number
        '
        Dim strTitle As String
        Dim strSecondTitle As String
        Dim pstrDetail As String = ""

        strTitle = "S.I.R Record Amendment"
        strSecondTitle = "HE NISR."

        Me.lblMainTitle.Text = strTitle
        Me.lblSecondTitle.Text = strSecondTitle
        Me.fraHelp.Text = ""
        Me.lblHelp.Text = ""

        ' The page number is an Integer while the cases are string literals, so each case value is
        ' converted for the comparison.
        Select Case mintCurrentTab
            Case "1"
                Me.fraHelp.Text = " Record Type "
                pstrDetail = vbNewLine + "Please select which type of records you would like to amend. ONLY one" _
                & " of the two options presented below may be selected. This will determine the content of" _
                & " a subsequent page of this wizard."
            Case "2"
                Me.fraHelp.Text = " Browser Templates "
                pstrDetail = vbNewLine + "Select the browser template which reflects the criteria for a HE NISR record to be amended." _
                & " This browser template must be based upon either the HR Record, Employment History or HE SIR data and must contain the" _
                & " Employee Reference."
            Case "3"
                Me.fraHelp.Text = " Data Item "
                pstrDetail = vbNewLine + "Please select the name of the data item that you wish to be amended. " _
                & "Only ONE item may be selected as the remaining pages of this wizard will request the nature of the change."

                ' The data item list depends on the record type picked on page 1, so it is
                ' refreshed each time page 3 is shown.
                Call subValidDataItems()

            Case "4"
                subLength()
                Me.fraHelp.Text = " From "
                pstrDetail = vbNewLine + "Enter the existing value of the selected data item, to satisfy " _
                    & "the change to a new value stipulated on the final page of this wizard. This may be " _
                    & "left empty to change only records which currently do not have a value."
            Case "5"
                subLength()
                Me.fraHelp.Text = " To "
                pstrDetail = vbNewLine + "Enter the new value for the data item to be changed to, as long as it " _
                    & "meets the criteria of the current value being as stipulated on the previous page" _
                    & " of this wizard."
                    
            Case Else
        End Select

        Me.lblHelp.Text = pstrDetail
    End Sub

    Private Sub subLength()

    End Sub

    ''' <summary>
    ''' cboDataItem.Tag records which record type the list was last loaded for. On the first visit
    ''' the Tag does not match, so the PERSON or CONTRACT items are queried and the Tag is set. A
    ''' later visit with the same option skips the query, and switching the option on page 1 forces
    ''' a reload.
    ''' </summary>
    Private Sub subValidDataItems()

        Dim strRecordType As String
        Dim dstValidDataItems As New DataSet
        Dim strSelectSQL As String

        strRecordType = CType(cboDataItem.Tag, String)

        If optPERSON.Checked Then
            strSelectSQL = "PERSON"
        Else
            strSelectSQL = "CONTRACT"
        End If

        If cboDataItem.Tag <> strSelectSQL Then
            ' Loads code and description pairs for the chosen type; CODE_ID is hidden but is later
            ' read by subCreateEvent, and DESCRIPTION is the visible column.
            If HRDataFunctions.gfncEnquiryDataSet("SELECT CODE_ID, DESCRIPTION FROM ADMHCL WHERE TYPE_ID = '" & strSelectSQL & "'", dstValidDataItems) Then

                cboDataItem.DataSource = dstValidDataItems.Tables("DATASET")
                With Me.cboDataItem
                    gsubListBoxFormat(Me.cboDataItem, False)
                    .RootTable.Columns(0).Visible = False
                    .RootTable.Columns(1).Caption = "Data Items"
                End With
            End If

            cboDataItem.Tag = strSelectSQL
        End If

    End Sub

    Private Sub subCreateEvent()

        Dim ErrorNo As Integer

        ' Keeping this as Object makes the Flood call below late-bound, so it is resolved only at
        ' run time against whatever class gfncOpenClass returns.
        Dim objEvent As New Object    'DO NOT DECLARE AS AN HREVENT, OR ANY OTHER REFERENCE

        Dim strStatus As String
        Dim strArguments As String

        Dim strErrorNumber As String
        Dim strRecordType As String 'Person or Contract
        Dim lngQUERY_ID As Long = -1 'template_id 
        Dim strDataItem As String 'The data item to Flood with
        Dim strFrom As String 'Compare 
        Dim strTo As String 'To flood with 
        Dim strEmployeeIDs As String = ""
        ' 
        ' Procedure:        frmTemplateWizard.subCreateEvent
        ' Description:      Centralises event creation
        '

        'Check passed data is valid
        If optPERSON.Checked Then
            strRecordType = "PERSON"
        Else
            strRecordType = "CONTRACT"
        End If

        ' From and To are trimmed and upper-cased before being sent. From may stay empty, which
        ' the page 4 help text describes as matching records with no current value.
        lngQUERY_ID = CType(cboQUERY_ID.GetValue("template_id"), Long)
        strDataItem = CType(cboDataItem.GetValue("CODE_ID"), String)
        strFrom = UCase(Trim(txtFROM.Text))
        strTo = UCase(Trim(txtTo.Text))



        ' Each error number equals the page that holds the missing input, checked in page order.
        ' For example, a chosen template with no data item gives 3, and the wizard jumps back to
        ' page 3.
        If lngQUERY_ID < 0 Then
            ErrorNo = 2
        ElseIf strDataItem = "" Then
            ErrorNo = 3
        ElseIf strTo = "" Then
            ErrorNo = 5
        End If


        ' ErrorNo starts at 0, so this branch runs only when one of the checks above failed.
        If ErrorNo > 0 Then
            subMoveTabs("N", ErrorNo)
            mintCurrentTab = ErrorNo
            subDisplayTabBits()
            strErrorNumber = "004"

            HRGlobalFunctions.gsubError(strErrorNumber, True)
            Exit Sub
        End If

        ' Nothing is submitted unless gfncContinue returns True.
        If HRGlobalFunctions.gfncContinue("", False) Then

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

 
            ' Resolves the template into a list of employee IDs; an empty result means the
            ' template matched nobody, and Flood is not called.
            strEmployeeIDs = modApp.gfncEmpIdList(lngQUERY_ID, "")
            strArguments = ""
            If strEmployeeIDs <> "" Then

                strArguments = ""
                ' Arguments are appended by name into one string. QUERY_ID is sent empty, while
                ' EMP_ID_LIST carries the employees already resolved from the template.
                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "RECORDS", _
                                     strRecordType)

                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "QUERY_ID", _
                                     "")

                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "EMP_ID_LIST", _
                                     strEmployeeIDs)

                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "DATA_ITEM", _
                                     strDataItem)

                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "FROM", _
                                     strFrom)

                Call HRGlobalFunctions.gsubAddArgument(strArguments, _
                                     "TO", _
                                     strTo)

                ' Flood is called only when the class opens; otherwise the status still reads
                ' FLOODED from the unchanged arguments.
                If HRGlobalFunctions.gfncOpenClass("PNLEMPHESAP", objEvent) Then

                    objEvent.Flood(strArguments)

                End If

                objEvent = Nothing

                ' The FLOODED count is read back from strArguments after Flood runs, to build the
                ' status message.
                strStatus = HRGlobalFunctions.gfncGetArgument(strArguments, "FLOODED") & " employee(s) amended."
            Else
                strStatus = "No valid records found. (0) Records created"

            End If

            Me.objStatusLabel.Text = strStatus

            ' Restores the cursor set at the start of the submission branch.
            Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

    End Sub
End Class
