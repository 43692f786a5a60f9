Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinSchedule
Imports LanveRix.Desktop.Forms

Imports System.Xml
Imports System.Xml.XPath

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Text.RegularExpressions
Imports GarraRia
Imports GarraRia.DataAccess

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub PopulateHRRecordBBL(ByVal bblTree As UltraTree)
        Dim functions As Dictionary(Of String, HRRecordFunction) = LoadHRRecordFunctions("Key", "Uniface")

        For Each BBLGroup In DrarovikEnv.ModuleList("HRRecord").BBL.Groups("")
            If BBLGroup.Items.Count >= 1 Then
                Dim categoryNode = bblTree.Nodes.Add(BBLGroup.Key, BBLGroup.Name)
                SetParentNodeAppearance(categoryNode)
                If BBLGroup.ImageIndex <> -1 Then
                    SetTreeNodeImage(categoryNode, desktopModuleImages.Images(BBLGroup.ImageIndex), 16)
                End If

                For Each BBLItem In BBLGroup.Items
                    Dim item As String
                    Dim access = "A"
                    Dim key As String = BBLItem.Key(DrarovikLayoutGroupItem.GroupItemKey.One)

                    ' Every item key in the layout must exist in the loaded functions, or the
                    ' dictionary lookup throws.
                    item = functions(key).item
                    If functions(key).available = True Then
                        ' Only items the user may open are added. Afterwards, access set to "E"
                        ' switches the node key to its ".E" form.
                        If HRAccessFunctions.gfncAccessToForm(item, "C", item.Substring(0, 3), access, DrarovikEnv.UserId) = True Then
                            Dim temp = HRGlobalFunctions.FORM_CAPTION(String.Empty, String.Empty, functions(key).item)
                            If temp = String.Empty Then
                                temp = BBLItem.Name
                            End If
                            If access = "E" Then
                                ' Only the last two characters are replaced, e.g. "frmAbc.A"
                                ' becomes "frmAbc.E".
                                key = Regex.Replace(key, ".A$", ".E")
                                access = "A"
                            End If

                            Dim formNode = categoryNode.Nodes.Add(key, temp)
                            Dim userTag As New ExpBarTagItem
                            userTag.FormButtons = DotNetFunctions.MaintenanceFormButtons.NewButtonVisible + DotNetFunctions.MaintenanceFormButtons.SaveButtonVisible
                            If key.StartsWith("GarraRia.frmGrid") Then
                                ' Grid screens lock on entity and sequence id; all other screens
                                ' lock on the record and employee.
                                userTag.FormLocking = FormLocking.EntityAndSeqId
                            Else
                                userTag.FormLocking = FormLocking.HRRecordAndEmployee
                            End If
                            formNode.Tag = userTag
                        End If
                    End If
                Next
                ' Categories whose items were all filtered out are dropped so no empty headings
                ' show.
                If categoryNode.HasNodes = False Then
                    categoryNode.Remove()
                End If
            End If
        Next
    End Sub

    Private Sub PopulateHRRecordUDFs()
        If HRGlobalFunctions.INCLUDE_UDF Then
            'It looks a bit insane to check using both ToolsCollection & retrieving the state
            'button checked... but trust me - it(almost) takes same time to use Check in 
            'ToolsCollection whether it exists or not OR get its checked value. 
            'The reason to retrieve is to avoid runtime errors due to somehow no tool exits with
            'our key 
            If CType(MainToolbarManager.Tools("hrRecordShowUDFs"), StateButtonTool).Checked Then

                ' A null tag means the record grid has never been loaded.
                If hrRecordGrid.Tag Is Nothing Then
                    'to load first time when hrrecord grid is not even loaded

                    Try
                        HRRecordGridRowSelected("PNLEMPMST", empId, True)
                    Catch ex As Exception
                        'hrRecordGrid will generate error when trying to get Parent Row Id for the first time
                        'empty catch is intetional
                    End Try

                Else
                    'if grid is selected then force UDS groups update

                    If Not hrRecordGrid.ActiveRow Is Nothing Then
                        ' Calls the handler directly to force the groups to refresh for the active
                        ' row.
                        hrRecordGrid_AfterRowActivate(hrRecordGrid, New EventArgs)
                    End If
                End If
            End If
        End If
    End Sub

    Sub SelectEmployee(ByVal selectedEmpId As String, Optional ByVal updateParameter As Boolean = True)
        ' Set first because every following step reads empId.
        empId = selectedEmpId

        ' Passing False leaves the stored parameter and the shared environment pointing at the
        ' previous employee.
        If updateParameter Then
            HRDataFunctions.gSetParameter(DrarovikEnv.UserId, "VAR", "EMP_ID", empId)
            GlobalEnvironment.mobjEnvironment.HREnvironment.EmployeeCode = empId
        End If

        SetFormCaption()

        SetEmployeePhoto()

        PopulateLinkedEmployees()
        'also update employee summary
        If CType(MainToolbarManager.Tools("hrRecordShowEmployeeSummary"), StateButtonTool).Checked Then
            UpdateEmployeeSummary()
        End If

        PopulateEmployeeDiary()

        'load explorer bar items
        If Not hrRecordGrid.Tag Is Nothing AndAlso TypeOf hrRecordGrid.Tag IsNot String Then
            'force explorerbar to related item to current grid
            Dim selectedTree As UltraTree = TryCast(hrRecordExplorerBar.Groups.Item(0).Container.Controls.Item(0), UltraTree)
            If selectedTree IsNot Nothing AndAlso selectedTree.ActiveNode IsNot Nothing Then
                With selectedTree.ActiveNode
                    LoadOption(.Key, .Tag, .Text, mHRRecordRibbon)
                End With
            End If
        End If
        ' any udfs need to be activated first as errors can be thrown otherwise as we don't
        ' at this point necessarily know that udfgroupids are present
        Dim selectedUDFGroup = CType(hrRecordUDFGroups.Tag, EntityUDFs)
        If Not hrRecordGridUDFsContainer.Panel2Collapsed AndAlso Not selectedUDFGroup Is Nothing AndAlso selectedUDFGroup.Entity = "PNLEMPMST" Then
            'only refresh udfgroup(s) content when current value of hrRecordUDFSave.Tag and empId are not same
            'it is to protect against recalling different udfgroups when user tries to click on same employee name several times
            If hrRecordUDFSave.Tag <> empId Then
                selectedUDFGroup.PopulateUDFGroups(empId)
                hrRecordUDFSave.Tag = empId
            End If

        End If

    End Sub
    Private Sub SetEmployeePhoto()
        ' With no employee the photo and gallery keep their current content.
        If empId <> String.Empty Then
#Region "Set tool photo"
            'Cache - set or retrieve employee photos

            Dim photo As Cache.CacheItem = Cache.Get(empId & "_PHOTO")
            Dim photoImage As Image = Nothing
            Dim docStore As Boolean = False

            'first see if we already have the photo in cache; if we do just load it;else load it
            If photo Is Nothing Then  'it isnt in cache

                'employee photo hasnt been loaded yet so load it from the file location in the database
                Dim photoLocation As String = ""
                Dim gotPhoto As String
                gotPhoto = Trim(HRDataFunctions.gGetParameterViaNoteId(String.Empty, "PNL", "PHOTOLOC", ""))
                If gotPhoto <> String.Empty Then
                    ' The "<DOC_STORE>" marker sends the lookup to stored documents instead of a
                    ' path or address.
                    If gotPhoto.Contains("<DOC_STORE>") Then
                        docStore = True
                    End If
                    photoLocation = HRGlobalFunctions.gfncPhotoLocation(empId, gotPhoto, docStore)
                End If


                ' FS0018493 - Photos from CMS
                If docStore Then
                    ' Quotes in the name are doubled. A stored document matches on the exact name
                    ' or on a name starting with it.
                    Dim query As String = "SELECT SEQ_ID FROM PNLEMPDOC WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID & "' AND EMP_ID = 'COMPANY' AND ((DOCUMENT_NAME = '" & photoLocation.Replace("'", "''") & "') OR (DOCUMENT_NAME LIKE '" & photoLocation.Replace("'", "''") & "%'))"
                    Dim docSeqId As String = CStr(HRDataFunctions.gfncGetDataItemFromSQL(query, "", ""))

                    If docSeqId <> String.Empty Then
                        Dim temp As String = String.Empty
                        Dim DrarovikXML As New DrarovikXML(GarraRia.GlobalEnvironment.mobjEnvironment)
                        With DrarovikXML
                            .StartRequest("UPDATES")
                            .AddRequestArg("OPTION", "GET_ATTACHMENTS")
                            .AddRequestArg("SEQ_ID", "IGNORE")
                            .AddRequestArg("DOC_SEQ_ID", docSeqId)
                            ' Invalid base64 in "data" throws here. The stream is left open
                            ' because an image made by Image.FromStream needs it for the image's
                            ' lifetime.
                            Dim blobBytes As Byte() = Convert.FromBase64String(HRGlobalFunctions.gfncGetArgument(.Request(), "data"))
                            photoImage = Image.FromStream(New System.IO.MemoryStream(blobBytes))
                            Cache.Add(empId & "_PHOTO", photoImage)
                        End With
                    Else
                        ' The default image is shown but not cached, so the lookup runs again next
                        ' time.
                        photoImage = My.Resources.defaultEmp
                    End If
                Else
                    If photoLocation <> String.Empty Then
                        'http addressing
                        If HRGlobalFunctions.isURL(photoLocation) = True Then
                            Dim request As HttpWebRequest = WebRequest.Create(photoLocation)
                            request.Credentials = CredentialCache.DefaultNetworkCredentials
                            request.Method = "GET"

                            Try
                                Using response As HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
                                    Using b = New Bitmap(response.GetResponseStream())
                                        photoImage = New Bitmap(b)
                                    End Using
                                End Using
                            Catch ex As WebException
                                photoImage = Nothing
                            End Try

                            'file system location addressing
                        ElseIf System.IO.File.Exists(photoLocation) = True Then

                            ' Copying into a new bitmap lets the file be released when the
                            ' original is disposed.
                            Using b = New Bitmap(photoLocation)
                                photoImage = New Bitmap(b)
                            End Using
                        End If
                        Cache.Add(empId & "_PHOTO", photoImage)  ''Add photo to cache obviously
                    Else
                        photoImage = My.Resources.defaultEmp
                    End If
                End If
            Else
                photoImage = CType(photo.Value, Image)
            End If

            ' Set this value and also update the popup gallery
            ' so when it initially shows up if theres only one value it will be selected
            ' and the display layout would be different
            Dim tool As PopupGalleryTool = CType(MainToolbarManager.Tools("hrRecordEmployeeSummary"), PopupGalleryTool)
            tool.SharedProps.AppearancesLarge.Appearance.Image = photoImage
            ' Clearing first leaves a single item, so the gallery opens with it selected.
            tool.Items.Clear()
            Dim toolItem = tool.Items.Add(empId)
            toolItem.Settings.Appearance.Image = photoImage
#End Region
        End If
    End Sub
    Private Sub UpdateEmployeeSummary()
        If CType(MainToolbarManager.Tools("hrRecordShowEmployeeSummary"), StateButtonTool).Checked = True Then
            ' Update the empCard grid.
            Dim grid As UltraGrid = empCard

            DotNetFunctions.Profile("UpdateEmployeeSummary", True)

            Dim xmlData As String = DrarovikEnv.Xml.QueryById(HRSQLControl.gfncGetGridID("PNLEMPMST", "C"))

            DotNetFunctions.Profile("UpdateEmployeeSummary Request", False)

            ' Cleared while loading and set to empId afterwards, so the tag only names an employee
            ' once the card is filled.
            grid.Tag = Nothing
            GridFunctions.PopulateGrid(grid, "PNLEMPMST", HRGlobalFunctions.gfncGetArgument(xmlData, "XML_DATA"))

            DotNetFunctions.Profile("UpdateEmployeeSummary PopulateGrid", False)

            ' Resets the alignment that PopulateGrid may have set on each column.
            For Each column In grid.DisplayLayout.Bands(0).Columns
                column.CellAppearance.TextHAlign = HAlign.Default
            Next

            grid.Tag = empId

        End If
    End Sub

    Private Sub CreateEmployeeGrid(ByVal ribbon As RibbonScreen, ByVal grid As UltraGrid)

        ribbon.DefaultRibbonState()

        Dim employeesXml As String = DrarovikEnv.Xml.EmployeesList()

        'Grid - Use Data from XML
        With grid
            .DataSource = Nothing
            ' Events stay off while the source is swapped so row activation handlers don't run on
            ' a half-built grid. Every exit path must turn them back on, including the no-data
            ' branch.
            .EventManager.AllEventsEnabled = False
            .SuspendLayout()
            .BeginUpdate()
            ' FilterEmployeeList and SelectEmployee read this tag to tell the employee list apart
            ' from a record grid.
            .Tag = "EmployeesList"
            .DataSource = GridFunctions.PopulateDataTable("PNLEMPMST", HRGlobalFunctions.gfncGetArgument(employeesXml, "XML_DATA"))
            .ActiveRow = Nothing

            ' Deals with no data...
            If .DataSource Is Nothing Then
                AddEmptyGridMessage(grid)
                .EndUpdate()
                .ResumeLayout()
                .EventManager.AllEventsEnabled = True
                Exit Sub
            Else
                RemoveEmptyGridMessage(grid)
            End If

            ' Columns share 80% of the grid width. A 1000 px grid gives 800, split as 120, 280,
            ' 200 and 200.
            Dim gridWidth As Integer = .Width * 0.8
            With .DisplayLayout.Bands(0)
                .Columns(0).Header.Caption = "Reference"
                .Columns(0).Width = gridWidth * 0.15
                .Columns(1).Header.Caption = "Name"
                .Columns(1).Width = gridWidth * 0.35
                .Columns(2).Header.Caption = "Forename"
                .Columns(2).Width = gridWidth * 0.25
                .Columns(3).Header.Caption = "Surname"
                .Columns(3).Width = gridWidth * 0.25
                'then hide all others
                For i = 4 To .Columns.Count - 1
                    .Columns(i).Hidden = True
                Next
            End With


            ' let's set max selectable rows to 1
            .DisplayLayout.Override.MaxSelectedRows = 1
            ' Uses the grid's own background for selected rows so a selection is not highlighted.
            .DisplayLayout.Override.SelectedRowAppearance.BackColor = .DisplayLayout.Appearance.BackColor

            .EndUpdate()
            .ResumeLayout()
            .EventManager.AllEventsEnabled = True

        End With

    End Sub
    ''' <summary>
    ''' Refine displayed entities in employee list grid according to current employeeFilter item
    ''' </summary>
    Private Sub FilterEmployeeList()
        ' this sub should only be called from txtEmployeeFilter's TextChanged event

        If TypeOf hrRecordGrid.Tag IsNot String OrElse hrRecordGrid.Tag.ToString <> "EmployeesList" Then
            ' if hrRecordGrid already displays EmployeesList, there is no need to recreated
            ' if it displays anything else recreate, because most of the time
            ' filtered items will be selected from the grid to bring corresponding employee's info on desktop
            ' so, reset it to full list
            CreateEmployeeGrid(mHRRecordRibbon, hrRecordGrid)

        End If
        Dim employeeFilter = CType(MainToolbarManager.Tools("hrRecordEmployeeFilter"), TextBoxTool)
        Dim employees As DataTable = CType(hrRecordGrid.DataSource, DataTable)
        If Not employees Is Nothing Then
            ' remove single quotes which may cause error in SQL statement
            Dim filter = employeeFilter.Text.Replace("'", "''")
            If filter <> String.Empty Then
                ' Matches the text anywhere in any of the six columns; an empty filter clears the
                ' view.
                employees.DefaultView.RowFilter = "emp_id LIKE '%" & filter & "%' or surname LIKE '%" & filter & _
                    "%' or forename LIKE '%" & filter & "%' or knownas LIKE '%" & _
                    filter & "%' or hesa_id LIKE '%" & filter & "%' or sort_id LIKE '%" & filter & "%'"
            Else
                employees.DefaultView.RowFilter = String.Empty
            End If

            UpdateGridCountLabel(hrRecordGrid, "lblhrRecordGrid")
        End If
    End Sub

    Private Sub FilterPayOrgsList()

        ' The selected tab's key must have an entry in the factory, or the lookup throws.
        Dim ribbon As RibbonScreen = Me.ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key)
        Dim filter As String = CType(MainToolbarManager.Tools("txtSearchBureau"), TextBoxTool).Text.Replace("'", "''") 'remove quotes to prevent SQL error
        Dim employees As DataTable = CType(ribbon.Grid.DataSource, DataTable)

        If Not employees Is Nothing Then
            If filter <> String.Empty Then
                employees.DefaultView.RowFilter = "DESCRIPTION LIKE '%" & filter & "%' or REFERENCE_ID LIKE '%" & filter & _
                    "%' or CATEGORY_ID LIKE '%" & filter & "%' or PAY_DATE_DAY LIKE '%" & _
                    filter & "%' or RESP_USER_ID LIKE '%" & filter & "%'"
            Else
                employees.DefaultView.RowFilter = String.Empty
            End If
        End If

    End Sub
    Private Sub PopulateLinkedEmployees()
        Dim linkedEmployeesList = CType(MainToolbarManager.Tools("hrRecordLinkedEmployeeMenu"), PopupMenuTool)

        'Care should be taken not to use similar sub type tools to avoid conflict, so use some different key name
        MainToolbarManager.BeginUpdate()
        ' Removes from the end so the indexes still to visit stay valid. The root index is looked
        ' up before the menu entry goes, and each tool is dropped from both the menu and the
        ' manager so its key can be added again on the next selection.
        For index = linkedEmployeesList.Tools.Count - 1 To 0 Step -1
            Dim keyIndex = MainToolbarManager.Tools.IndexOf(linkedEmployeesList.Tools(index).Key)
            linkedEmployeesList.Tools.RemoveAt(index)
            MainToolbarManager.Tools.RemoveAt(keyIndex)
        Next

        If empId = String.Empty Then
            linkedEmployeesList.SharedProps.Enabled = False
            MainToolbarManager.EndUpdate()
            Exit Sub
        End If

        ' The union looks both ways: employees who name the selected one as their link, and the
        ' employees the selected one links to, skipping rows with no link.
        Dim query = "select MSTX.EMP_ID,KNOWNAS " & _
            "from (select VARIATION_ID,EMP_ID from PNLEMPMSTX where PNLEMPMSTX.VARIATION_ID = ? and LINKED_EMP_ID = ? " & _
            "union select VARIATION_ID,LINKED_EMP_ID as EMP_ID from PNLEMPMSTX where PNLEMPMSTX.VARIATION_ID = ? and PNLEMPMSTX.EMP_ID = ? and " & HRGlobalFunctions.gfncSQLNull("LINKED_EMP_ID", "<>") & _
            ") MSTX " & _
            "left join PNLEMPMST on PNLEMPMST.VARIATION_ID = MSTX.VARIATION_ID and PNLEMPMST.EMP_ID = MSTX.EMP_ID " & _
            "order by KNOWNAS"

        Dim cmd = New System.Data.OleDb.OleDbCommand(query)
        ' OleDb matches "?" markers by position and ignores the names, so these four values must
        ' stay in this order to line up with the four markers.
        With cmd.Parameters
            .AddWithValue("@VARIATION_ID", HRGlobalVariables.VARIATION_ID)
            .AddWithValue("@SELECTED_EMP_ID", empId)
            .AddWithValue("@VARIATION_ID", HRGlobalVariables.VARIATION_ID)
            .AddWithValue("@SELECTED_EMP_ID", empId)
        End With
        Dim linkedEmps As DataTable = DBOperations.Select(cmd)

        If linkedEmps Is Nothing Then
            linkedEmployeesList.SharedProps.Enabled = False
            MainToolbarManager.EndUpdate()
            Exit Sub
        End If

        For Each row As DataRow In linkedEmps.Rows
            Dim linkedEmpId As String = row("EMP_ID")
            ' only ProfileManager and HRAdmin groups can view all employees
            If HRAccessFunctions.gfncAccessToEmployee(linkedEmpId, DrarovikEnv.UserId) = True Then
                ' The button key is built from the formatted employee id; the union lists each
                ' linked employee once, so no key repeats.
                Dim linkedEmp = New ButtonTool("linkedEmployee" & HRGlobalFunctions.gfncFormatEMP_ID(linkedEmpId))
                linkedEmp.SharedProps.Caption = row("KNOWNAS") & " (" & linkedEmpId & ")"
                linkedEmp.SharedProps.AppearancesSmall.Appearance.Image = My.Resources.link
                MainToolbarManager.Tools.Add(linkedEmp)

                linkedEmployeesList.Tools.AddTool(linkedEmp.Key)
            End If
        Next

        ' The menu is enabled when the query returned any rows, counted before the access check.
        linkedEmployeesList.SharedProps.Enabled = linkedEmps.Rows.Count > 0
        MainToolbarManager.EndUpdate()

    End Sub

    Private Sub UpdateGridCountLabel(ByRef grid As UltraGrid, ByRef labelName As String, Optional ByVal selected As Boolean = False)
        ' The label is looked up three parents up; if no control has that name, the count is not
        ' shown.
        Dim countLabel As Label = CType(grid.Parent.Parent.Parent.Controls(labelName), Label)

        If Not countLabel Is Nothing Then
            countLabel.Visible = True
            If selected = True Then
                ' The row count fills both slots, e.g. 25 rows with 3 selected gives "1 - 25 of 25
                ' (3 selected)". The "#" picture prints nothing for zero.
                countLabel.Text = String.Format("1 - {0:#####} of {0:#####} ({1:#####} selected)", grid.Rows.Count, grid.Selected.Rows.Count)
            Else
                countLabel.Text = String.Format("1 - {0:#####} of {0:#####}", grid.Rows.Count)
            End If
        End If
    End Sub
    Private Sub PopulateEmployeeDiary()
        ' We have put the Year, Month and Day together to get the start of the month.
        ' We have put the Year, Month and LastDay together to get the end of the month.
        Dim startDate As Date
        Dim endDate As Date

        With selectedEmployeeDiary.VisibleMonths(0).Month
            ' Covers the first visible month from day 1 to its last day, e.g. 1 to 30 for a 30-day
            ' month.
            startDate = New DateTime(.Year.YearNumber, .MonthNumber, 1)
            endDate = New DateTime(.Year.YearNumber, .MonthNumber, .DaysInMonth)
        End With

        PopulateEmployeeDiary(startDate, endDate)
    End Sub

    Private Sub PopulateEmployeeDiary(ByVal startDate As Date, ByVal endDate As Date)

        ' Empty the current diary.
        For Each appointment In selectedEmployeeDiary.CalendarInfo.Appointments
            ' Day colours are reset before the appointments are cleared, because afterwards there
            ' is nothing left to find those days by.
            selectedEmployeeDiary.CalendarLook.GetDayLook(appointment.StartDateTime, False).Reset()
        Next
        selectedEmployeeDiary.CalendarInfo.Appointments.Clear()

        ' Now get the stuff from the database.
        Dim diaryXml As String = DrarovikEnv.Xml.GetDiary(empId, startDate, endDate)

        If diaryXml <> String.Empty Then
            'the xml returned may contain more than one table
            Dim oXml As New XPathDocument(XmlReader.Create(New System.IO.StringReader(diaryXml)))
            Dim oXn As XPathNavigator = oXml.CreateNavigator
            Dim nsmRec As New XmlNamespaceManager(oXn.NameTable)
            nsmRec.AddNamespace("rs", "urn:schemas-microsoft-com:rowset")
            nsmRec.AddNamespace("z", "#RowsetSchema")

            Dim iterRec As XPathNodeIterator
            iterRec = oXn.Select("/xml/rs:data/z:row", nsmRec)

            Dim row As XPathNavigator

            While iterRec.MoveNext()
                row = iterRec.Current

                ' Add the calendar appointment.
                Dim d As Date = Date.Parse(row.GetAttribute("DATE", String.Empty))
                selectedEmployeeDiary.CalendarInfo.Appointments.Add(d, row.GetAttribute("DESCRIPTION", String.Empty))

                ' Select the cell in the calendar so it shows a colour.
                Dim cellLook As DayLook = selectedEmployeeDiary.CalendarLook.GetDayLook(d, True)
                ' Training, absence and leave get the user's colours. Any other type adds the
                ' appointment without a colour.
                Select Case row.GetAttribute("TYPE_ID", String.Empty)
                    Case "T"
                        cellLook.Appearance.BackColor = userPrefs.HRRecord.DiaryTrainingColour
                    Case "S"
                        cellLook.Appearance.BackColor = userPrefs.HRRecord.DiaryAbsenceColour
                    Case "A"
                        cellLook.Appearance.BackColor = userPrefs.HRRecord.DiaryLeaveColour
                End Select

            End While

        End If
    End Sub


    Private Sub selectedEmployeeDiary_BeforeMonthScroll(sender As Object, e As BeforeMonthScrollEventArgs)
        Dim newStartDate As Date
        Dim newEndDate As Date

        With e.NewFirstMonth
            ' Loads the month about to be shown, so only one month is ever held.
            newStartDate = New DateTime(.Year.YearNumber, .MonthNumber, 1)
            newEndDate = New DateTime(.Year.YearNumber, .MonthNumber, .DaysInMonth)
        End With

        ' Repopulate the diary.
        Me.PopulateEmployeeDiary(newStartDate, newEndDate)
    End Sub


    Private Sub selectedEmployeeDiary_BeforeDisplayDayToolTip(sender As Object, e As DayToolTipEventArgs)
        If e.Day.Appointments.Count > 0 Then
            ' Only the first appointment of the day is shown in the tooltip.
            e.ToolTip = e.Day.Appointments(0).Text
        End If
    End Sub

End Class
