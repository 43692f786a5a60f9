' Runs a page-by-page wizard that picks a CSV file, a record type and the header columns holding
' the employee and contract references, then hands them to an external import routine. The four
' pages are panels stacked in one spot. subMoveTabs hides them all, shows one and keeps
' mintCurrentTab and mintTotalTabs in step, then subDisplayTabBits and subTabLabels refresh the
' buttons, status text and help. The page count starts at three and is set to three or four on
' entering page 3 going forward, depending on the person option. Next on the last page runs
' subCreateEvent, which either returns to the page that failed validation or builds the arguments
' and calls ImportFromCSV.
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRGlobalFunctions

Public Class frmImportValues
    ''' <summary>
    ''' Zero until the first activation, afterwards 3 or 4.
    ''' </summary>
    Dim mintTotalTabs As Integer = 0
    ''' <summary>
    ''' Zero means no page has been shown yet; otherwise the visible page, 1 to 4.
    ''' </summary>
    Dim mintCurrentTab As Integer = 0

    Dim mstrEMP_ID_FIELD As String

    Private Sub frmImportValues_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' subActivate sets the total to 3, so this runs only on the first activation and
        ' refocusing the form does not reset the wizard.
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub

    Private Sub frmImportValues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click
        subMoveTabs("B")

    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        subMoveTabs("N")

    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' Cleared so the dialog does not preselect the previous name; the text box changes only
        ' when the user confirms with OK.
        dlgFiles.FileName = ""
        If dlgFiles.ShowDialog() = DialogResult.OK Then txtFile.Text = dlgFiles.FileName

    End Sub

    ''' <summary>
    ''' strAction is "B" or "N". A value other than -1 for intTabToActivate jumps straight to that
    ''' page without the bounds checks, but strAction still decides the forward-only side effects.
    ''' </summary>
    Private Sub subMoveTabs(ByVal strAction As String, Optional ByVal intTabToActivate As Integer = -1)

        Dim intTab As Integer = 0
        ' For example, on page 2 of 3 "N" gives 3, while on page 3 of 3 intTab stays 0.
        If intTabToActivate = -1 Then
            'find the next tab to activate
            If strAction = "B" Then
                'backwards
                If mintCurrentTab > 1 Then
                    intTab = mintCurrentTab - 1
                End If

            Else
                'forwards
                If mintCurrentTab < mintTotalTabs Then
                    intTab = mintCurrentTab + 1
                End If
            End If
        Else
            intTab = intTabToActivate
        End If

        ' Zero means the move ran off either end. Back on page 1 therefore does nothing.
        If intTab > 0 Then
            'need to activate a certain tab
            'make them all invisible
            tabPanel1.Visible = False
            tabPanel2.Visible = False
            tabPanel3.Visible = False
            tabPanel4.Visible = False

            'then do all the code to display the correct tab
            Select Case intTab

                Case 1
                    tabPanel1.Visible = True


                Case 2
                    tabPanel2.Visible = True

                    ' The columns are reloaded only when moving forward, so a file changed on page
                    ' 1 is picked up, while Back from page 3 keeps the current choices.
                    If strAction = "N" Then
                        subBuildColumnList()
                    End If


                Case 3
                    tabPanel3.Visible = True

                    ' Decides whether page 3 is the last page. A contract import needs page 4 for
                    ' the contract reference column.
                    If strAction = "N" Then
                        If optPERSON.Checked = True Then
                            mintTotalTabs = 3
                        Else
                            mintTotalTabs = 4
                        End If
                    End If

                Case 4
                    tabPanel4.Visible = True


            End Select

            mintCurrentTab = intTab
            subDisplayTabBits()

        Else
            'we ran off the end of the tabs
            If strAction = "N" And mintCurrentTab = mintTotalTabs Then
                'got to the end, so it's time to do something
                subCreateEvent()
            End If
        End If

    End Sub
    Private Sub subBuildColumnList()

        ' If the file is missing, the lists keep whatever entries they already had.
        If gfncFileExists(txtFile.Text) Then
            ' Takes the text before the first CRLF as the header and splits it on commas. A header
            ' "EMPREF,CONREF,SALARY" gives three entries in each list. A file with no CRLF is
            ' treated as all header.
            Dim aryColumns As Object = Split(Split(gfncGetFileContents(txtFile.Text), vbCrLf)(0), ",")
            Dim intCtr As Integer

            cboEMP_REF.Items.Clear()
            cboCON_REF.Items.Clear()

            For intCtr = 0 To UBound(aryColumns)
                cboEMP_REF.Items.Add(aryColumns(intCtr))
                cboCON_REF.Items.Add(aryColumns(intCtr))
            Next

        End If

    End Sub
    Private Sub subDisplayTabBits()

        Dim strStatusText As String

        subTabLabels()

        ' On page 2 of 3, Back is enabled, Next reads "Next >" and the status shows " Page 2 of
        ' 3".
        If mintCurrentTab > 1 Then
            cmdBack.Enabled = True
        Else
            cmdBack.Enabled = False
        End If

        'deal with next button
        If mintCurrentTab < mintTotalTabs Then
            cmdNext.Text = "Next >"
        Else
            cmdNext.Text = "Finish"
        End If

        'set status bar text
        strStatusText = " Page " & mintCurrentTab & " of " & mintTotalTabs

        objStatusLabel.Text = strStatusText

    End Sub
    ''' <summary>
    ''' Stacks all four panels on the same rectangle, then starts at page 0 so the forward move
    ''' lands on page 1.
    ''' </summary>
    Private Sub subActivate()

        tabPanel1.Visible = True
        tabPanel1.Left = 12
        tabPanel1.Top = 248
        tabPanel1.Width = 387
        tabPanel1.Height = 108

        tabPanel2.Visible = False
        tabPanel2.Left = 12
        tabPanel2.Top = 248
        tabPanel2.Width = 387
        tabPanel2.Height = 108

        tabPanel3.Visible = False
        tabPanel3.Left = 12
        tabPanel3.Top = 248
        tabPanel3.Width = 387
        tabPanel3.Height = 108

        tabPanel4.Visible = False
        tabPanel4.Left = 12
        tabPanel4.Top = 248
        tabPanel4.Width = 387
        tabPanel4.Height = 108

        mintTotalTabs = 3
        mintCurrentTab = 0
        subMoveTabs("N")

    End Sub
    Private Sub subTabLabels()
        lblMainTitle.Text = "Import Values"
        lblSecondTitle.Text = "Import values will transfer data from a CSV format file into the HESA module"

        fraHelp.Text = ""
        lblHelp.Text = ""
        Dim strHelpBit As String = ""

        'set the labels
        Select Case mintCurrentTab
            Case "1"
                fraHelp.Text = " Enter File Name "

                strHelpBit = vbNewLine & "Enter or select the full directory path and file name of the data source to be imported. It is assumed that this file is in a CSV format, typically prepared by a spreadsheet application such as Excel."
                strHelpBit = strHelpBit & vbNewLine & vbNewLine & "The first row of this file must contain the HESA code name from the coding manual appropriate to each column of information. If the file is to update the person record it must include a column containing the Employee Reference. If it is to update the contract record it must also include a column of Contract References."

            Case "2"
                fraHelp.Text = " Record Type "
                strHelpBit = vbNewLine & "Please select which type of records you would like to import the data to."


            Case "3"
                fraHelp.Text = " Employee Reference "
                strHelpBit = "Please select the name of the field on the input file which contains the employee reference."

                subValidDataItems()


            Case "4"
                fraHelp.Text = " Contract Reference "
                strHelpBit = "Please select the name of the field which contains the contract reference."

        End Select

        lblHelp.Text = strHelpBit

    End Sub
    Private Sub subValidDataItems()


    End Sub
    Private Sub subCreateEvent()


        Dim objExport As New Object
        Dim strArguments As String
        Dim intErrorNumber As Integer

        Dim strEntityName As String
        Dim strFileName As String

        If optPERSON.Checked Then
            strEntityName = "PNLEMPHESAP"
        Else
            strEntityName = "PNLEMPHESAC"
        End If

        strFileName = Trim(txtFile.Text)

        'run some validation
        If strFileName = "" Then
            intErrorNumber = 1
        ElseIf cboEMP_REF.Text = "" Then
            intErrorNumber = 3
        ElseIf optCONTRACT.Checked AndAlso cboCON_REF.Text = "" Then
            intErrorNumber = 4

        End If

        If intErrorNumber > 0 Then
            ' Jumping with "N" means entering page 3 recomputes the page total from the record
            ' type option.
            subMoveTabs("N", intErrorNumber)

            mintCurrentTab = intErrorNumber
            subDisplayTabBits()

            gsubError("004", True)
            Exit Sub
        End If

        ' Nothing is imported unless gfncContinue returns true.
        If gfncContinue("", False) Then
            Cursor.Current = Cursors.WaitCursor

            strArguments = ""
            gsubAddArgument(strArguments, "ENTITY", strEntityName)
            gsubAddArgument(strArguments, "FILENAME", strFileName)
            gsubAddArgument(strArguments, "EMP_REF", cboEMP_REF.Text)
            ' CON_REF is passed for person imports too, carrying whatever text the contract combo
            ' holds.
            gsubAddArgument(strArguments, "CON_REF", cboCON_REF.Text)

            ' gfncOpenClass fills objExport from the class name, and ImportFromCSV is then called
            ' late-bound. Success is reported once that call returns.
            If gfncOpenClass("PNLSIR_GENERAL", objExport) Then
                objExport.ImportFromCSV(strArguments)

                objStatusLabel.Text = "Update completed successfully"
            Else
                objStatusLabel.Text = "Update failed"
            End If
            objExport = Nothing

            Cursor.Current = Cursors.Default
        End If

    End Sub
End Class
