Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules

''' <summary>
''' Accident Recording's and Session Contracts' jobs, their screens opened by the
''' desktop's form launcher as a module grid opens them (mode and key).
''' </summary>
Partial Module Driver

    ''' <summary>The desktop's modules as the shell loads them; a module screen launched into the Modules tab.</summary>
    Private Function LaunchModuleForm(ByVal library As String, ByVal form As String, ByVal mode As String, Optional ByVal key As String = "", Optional ByVal entity As String = "") As Control
        LoadModules()
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Dim ribbon As Object = Member(desktop, "MainToolbarManager").Ribbon
        ribbon.SelectedTab = ribbon.Tabs("Modules")
        Application.DoEvents()
        Dim container As Control = Member(desktop, "ribbonScreenFactory")("Modules").FormContainer
        Dim launcher As LanveRix.FormLauncher = Member(Member(desktop, "DrarovikEnv"), "Forms")
        launcher.LaunchDotNetForm(library, form, container, AddressOf desktop.MaintenanceFormClosedCallBack, mode, key, entity)
        Application.DoEvents()
        Return If(container.Controls.Count = 0, Nothing, container.Controls(0))
    End Function

    Private Function AccidentForm(ByVal mode As String, Optional ByVal key As String = "") As frmDrarovikMaint
        Return LaunchModuleForm("JSAccidentRecording", "frmAccidentRecord", mode, key, "PNLEMPACD")
    End Function

    ''' <summary>Fills a new accident of a visitor as a user would, two body parts listed.</summary>
    Private Sub FillVisitorAccident(ByVal frm As Control, ByVal name As String)
        CType(FindControl(frm, "cboWHO_ID"), ComboBox).SelectedValue = "V"
        FindControl(frm, "txtNAME").Text = name
        FindControl(frm, "txtadd1").Text = "3 Mill Lane"
        FindControl(frm, "txtpcode").Text = "YO8 2CC"
        FindControl(frm, "dtpDATE_BIRTH").Text = New Date(1990, 2, 1).ToShortDateString()
        FindControl(frm, "dtpINC_DATE").Text = New Date(2026, 12, 10).ToShortDateString()
        FindControl(frm, "txtINC_TIME").Text = "09:30"
        CType(FindControl(frm, "cboINC_TYPE_ID"), ComboBox).SelectedValue = "SLIP"
        FindControl(frm, "txtreported_by").Text = "Pat Reid"
        FindControl(frm, "txtadd_1").Text = "4 Front Street"
        Dim parts As ComboBox = FindControl(frm, "cboBODY_PART_ID")
        For Each part As String In {"ARM", "LEG"}
            parts.SelectedValue = part
            ' The body part toolbar's Add, as its click raises the toolbar's ItemClicked.
            Run(Member(frm, "tstMain"), "OnItemClicked", New ToolStripItemClickedEventArgs(Member(frm, "cmdNew")))
        Next
    End Sub

    ''' <summary>A visitor's accident saved from a new accident screen, with its body parts, address and reporter.</summary>
    Private Sub AccidentInsert()
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE ACC_NAME = 'Chris Lowe'", "")
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, "Chris Lowe")
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Dim row As String = "FROM PNLEMPACD WHERE VARIATION_ID = 'SELV' AND SEQ_ID = '" & seqId & "'"
        Result("accident", Sql("SELECT CONCAT(WHO_ID, ' ', ACC_NAME, ' ', DATE_FORMAT(INC_DATE, '%Y-%m-%d'), ' ', INC_TIME, ' ', INC_TYPE_ID) " & row))
        Result("bodyParts", Sql("SELECT GROUP_CONCAT(BODY_PART_ID ORDER BY BODY_PART_ID) FROM PNLEMPABP WHERE ACC_SEQ_ID = '" & seqId & "'"))
        Result("address", Sql("SELECT CONCAT(NAME, ' ', ADD_1, ' ', POST_CODE) FROM ADMADRES WHERE SEQ_ID = (SELECT ADD_ID " & row & ")"))
        Result("reporter", Sql("SELECT CONCAT(NAME, ' ', ADD_1) FROM ADMADRES WHERE SEQ_ID = (SELECT REPORTED_BY " & row & ")"))
        Result("closed", frm.IsDisposed)
    End Sub

    ''' <summary>
    ''' An accident with a cost, an action and a witness: viewed, amended, then deleted with them;
    ''' the grid buttons open the cost, action and witness screens with the accident's key.
    ''' </summary>
    Private Sub AccidentAmendViewDelete()
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, "Dana Fox")
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPACT (VARIATION_ID, SEQ_ID, ACC_SEQ_ID, SUMMARY_DESC, COST_AMT) VALUES ('SELV', " & seqId & ", '" & seqId & "', 'First aid kit', 12.5)", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPAAT (VARIATION_ID, SEQ_ID, ACC_SEQ_ID, SUMMARY_DESC) VALUES ('SELV', " & seqId & ", '" & seqId & "', 'Mop the floor')", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPACW (VARIATION_ID, SEQ_ID, ACC_SEQ_ID, WHO_ID, NAME) VALUES ('SELV', " & seqId & ", '" & seqId & "', 'V', 'Lee Hart')", "")

        frm = AccidentForm("E", seqId)
        Result("viewed", FindControl(frm, "txtNAME").Text & " " & FindControl(frm, "txtadd1").Text & " " & FindControl(frm, "dtpINC_DATE").Text)
        Result("viewedParts", String.Join(",", CType(FindControl(frm, "lstBODY_PART_ID"), ListBox).Items.Cast(Of EvriMex).Select(Function(i) i.Value)))
        Result("grids", String.Join(",", {"gexCost", "gexAction", "gexWitness"}.Select(Function(g) CType(FindControl(frm, g), Janus.Windows.GridEX.GridEX).RowCount)))
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close)

        frm = AccidentForm("A", seqId)
        Result("screens", OnDialog(Sub()
                                      Run(frm, "CostGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.NewClicked)
                                      Run(frm, "WitnessGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.EditClicked)
                                  End Sub))
        FindControl(frm, "txtREFERENCE_ID").Text = "R-77"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("amended", Sql("SELECT CONCAT(REFERENCE_ID, ' ', ACC_NAME) FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'"))

        frm = AccidentForm("D", seqId)
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save), Sub(box) box.DialogResult = DialogResult.Yes)
        Result("deleted", String.Join(",", {"PNLEMPACD WHERE SEQ_ID", "PNLEMPABP WHERE ACC_SEQ_ID", "PNLEMPACT WHERE ACC_SEQ_ID", "PNLEMPAAT WHERE ACC_SEQ_ID", "PNLEMPACW WHERE ACC_SEQ_ID"}.Select(Function(t) Sql("SELECT COUNT(*) FROM " & t & " = '" & seqId & "'"))))
    End Sub

    ''' <summary>The last body part of the list, selected, is removed with the body part toolbar's Delete; the accident is saved without it.</summary>
    Private Sub AccidentBodyPartRemoved()
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, "Gil Ward")
        Dim list As ListBox = FindControl(frm, "lstBODY_PART_ID")
        list.SelectedIndex = list.Items.Count - 1
        Run(Member(frm, "tstMain"), "OnItemClicked", New ToolStripItemClickedEventArgs(Member(frm, "cmdDelete")))
        Result("listed", String.Join(",", list.Items.Cast(Of EvriMex).Select(Function(i) i.Value)))
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save))
        Result("bodyParts", Sql("SELECT GROUP_CONCAT(BODY_PART_ID) FROM PNLEMPABP WHERE ACC_SEQ_ID = '" & seqId & "'"))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>With five accidents on file (the demo limit) a sixth is refused with the code's message.</summary>
    Private Sub AccidentLimit()
        Dim stored As Integer = CInt(Sql("SELECT COUNT(*) FROM PNLEMPACD WHERE VARIATION_ID = 'SELV'"))
        For i As Integer = stored + 1 To 5
            HRDataFunctions.gfncExecute("INSERT INTO PNLEMPACD (VARIATION_ID, SEQ_ID, WHO_ID, ACC_NAME) VALUES ('SELV', " & (9900 + i) & ", 'V', 'Filler " & i & "')", "")
        Next
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, "Sixth Person")
        Result("message", OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)))
        Result("stored", Sql("SELECT COUNT(*) FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'"))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE ACC_NAME LIKE 'Filler %'", "")
        If Not frm.IsDisposed Then frm.Dispose()
    End Sub

    ''' <summary>A new visitor accident saved from the accident screen; its key.</summary>
    Private Function NewAccident(ByVal name As String) As String
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, name)
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Return seqId
    End Function

    ''' <summary>The text boxes of the note screen (frmMADM010) filled in and confirmed.</summary>
    Private Sub WriteNote(ByVal box As Form, ByVal title As String, ByVal text As String)
        Dim boxes = box.Controls.OfType(Of TextBox)()
        boxes.First(Function(t) Not t.Multiline).Text = title
        boxes.First(Function(t) t.Multiline).Text = text
        box.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>The accident's notes button numbers a note, links it to the accident and opens it; its title shows.</summary>
    Private Sub AccidentNotes()
        Dim seqId As String = NewAccident("Eve Moss")
        Dim frm As frmDrarovikMaint = AccidentForm("A", seqId)
        OnDialog(Sub() Run(frm, "cmdACC_NOTE_ID_Click", Nothing, EventArgs.Empty), Sub(box) WriteNote(box, "Wet floor", "Cleaner had just mopped."))
        Dim noteId As String = Sql("SELECT ACC_NOTE_ID FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'")
        Result("note", Sql("SELECT CONCAT(TITLE_TEXT, ': ', NOTE_TEXT) FROM ADMNOTE WHERE SEQ_ID = '" & noteId & "'"))
        Result("shown", FindControl(frm, "txtACC_NOTE_ID").Text)
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>A cost, action or witness screen: its boxes named in pairs (name, value) filled in, then confirmed.</summary>
    Private Sub WriteDetail(ByVal box As Form, ByVal ParamArray namesAndValues() As String)
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            FindControl(box, namesAndValues(i)).Text = namesAndValues(i + 1)
        Next
        box.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>The rows that the accident's cost, action and witness grids show (their two shown columns).</summary>
    Private Function DetailRows(ByVal frm As Control) As String
        Return String.Join("; ", {"gexCost", "gexAction", "gexWitness"}.Select(Function(name) CType(FindControl(frm, name), Janus.Windows.GridEX.GridEX)).Select(
            Function(grid) String.Join(",", Enumerable.Range(0, grid.RowCount).Select(Function(i) grid.GetRow(i).Cells(1).Value & " " & grid.GetRow(i).Cells(2).Value))))
    End Function

    ''' <summary>
    ''' An accident's cost, action and witness entered through its grids' New (the screens opened
    ''' with the accident's key) and shown in the grids; the cost amended through Edit, the witness
    ''' seen through View, the action deleted through Delete.
    ''' </summary>
    Private Sub AccidentDetails()
        Dim seqId As String = NewAccident("Hal Best")
        Dim frm As frmDrarovikMaint = AccidentForm("A", seqId)
        OnDialog(Sub() Run(frm, "CostGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.NewClicked), Sub(box) WriteDetail(box, "SUMMARY_DESC", "First aid kit", "COST_AMT", "12.50"))
        OnDialog(Sub() Run(frm, "ActionGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.NewClicked), Sub(box) WriteDetail(box, "SUMMARY_DESC", "Mop the floor", "TARGET_DATE", New Date(2027, 1, 10).ToShortDateString()))
        OnDialog(Sub() Run(frm, "WitnessGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.NewClicked), Sub(box) WriteDetail(box, "WHO_ID", "V", "NAME", "Lee Hart"))
        Result("entered", DetailRows(frm))
        OnDialog(Sub() Run(frm, "CostGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.EditClicked), Sub(box) WriteDetail(box, "COST_AMT", "15"))
        OnDialog(Sub() Run(frm, "WitnessGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.ViewClicked), Sub(box) Result("viewed", FindControl(box, "NAME").Text & ", " & CType(FindControl(box, "NAME"), TextBox).ReadOnly))
        OnDialog(Sub() Run(frm, "ActionGridButtons_ButtonClick", DrarovikGridButtons.ButtonClicked.DeleteClicked), Sub(box) box.DialogResult = DialogResult.OK)
        Result("changed", DetailRows(frm))
        Result("stored", Sql("SELECT CONCAT(SUMMARY_DESC, ' ', COST_AMT) FROM PNLEMPACT WHERE ACC_SEQ_ID = '" & seqId & "'") & ", " & Sql("SELECT COUNT(*) FROM PNLEMPAAT WHERE ACC_SEQ_ID = '" & seqId & "'"))
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close))
        For Each table As String In {"PNLEMPACT", "PNLEMPACW"}
            HRDataFunctions.gfncExecute("DELETE FROM " & table & " WHERE ACC_SEQ_ID = '" & seqId & "'", "")
        Next
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>An accident viewed (enquiry mode): a click on its employee witness's row leaves the witness grid's Edit greyed.</summary>
    Private Sub AccidentWitnessViewed()
        Dim seqId As String = NewAccident("Jo Hale")
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPACW (VARIATION_ID, SEQ_ID, ACC_SEQ_ID, WHO_ID, NAME) VALUES ('SELV', " & seqId & ", '" & seqId & "', 'E', 'Alex Taylor')", "")
        Dim frm As frmDrarovikMaint = AccidentForm("E", seqId)
        Dim grid As Janus.Windows.GridEX.GridEX = FindControl(frm, "gexWitness")
        ClickOn(grid, grid.GetCellDisplayRectangle(grid.Columns("NAME").Index, 0, False))
        Result("edit", CType(Member(frm, "WitnessGridButtons"), DrarovikGridButtons).cmdEdit.Enabled)
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACW WHERE ACC_SEQ_ID = '" & seqId & "'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>A new accident of the current employee E100, reported by employee E101, its incident entered.</summary>
    Private Function EmployeeAccident() As frmDrarovikMaint
        HRDataFunctions.gSetParameter("ADMIN", "VAR", "EMP_ID", "E100")
        Dim frm As frmDrarovikMaint = AccidentForm("I")
        HRDataFunctions.gSetParameter("ADMIN", "VAR", "EMP_ID", String.Empty)
        FindControl(frm, "txtREPORTED_EMP_ID").Text = "E101"
        Run(frm, "txtREPORTED_EMP_ID_Leave", Nothing, EventArgs.Empty)
        FindControl(frm, "dtpINC_DATE").Text = New Date(2026, 12, 11).ToShortDateString()
        FindControl(frm, "txtINC_TIME").Text = "14:00"
        CType(FindControl(frm, "cboINC_TYPE_ID"), ComboBox).SelectedValue = "CUT"
        Return frm
    End Function

    ''' <summary>
    ''' The lookups: a new accident of the current employee is filled from the employee master, a
    ''' reporter's employee id fills and locks the reporter, a student is typed in like a visitor
    ''' while students are not read from the college system (PNL ACCRECSTU); saved as the employee's.
    ''' </summary>
    Private Sub AccidentLookups()
        Dim frm As frmDrarovikMaint = EmployeeAccident()
        Dim seqId As String = frm.KeyValue
        Result("employee", FindControl(frm, "txtNAME").Text & ", " & FindControl(frm, "txtadd1").Text & ", " & FindControl(frm, "txtpcode").Text)
        Result("reporter", FindControl(frm, "txtreported_by").Text & ", " & FindControl(frm, "txtadd_2").Text & ", " & CType(FindControl(frm, "txtreported_by"), TextBoxBase).ReadOnly)
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("saved", Sql("SELECT CONCAT(WHO_ID, ' ', EMP_ID, ' ', ACC_NAME, ' ', REPORTED_EMP_ID) FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'"))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
        frm = AccidentForm("I")
        CType(FindControl(frm, "cboWHO_ID"), ComboBox).SelectedValue = "S"
        Run(frm, "subSetupScreen")
        Result("student", FindControl(frm, "txtSTUDENT_ID").Visible & ", " & CType(FindControl(frm, "txtNAME"), TextBoxBase).ReadOnly)
        OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close))
    End Sub

    ''' <summary>
    ''' Output on the accident seqId fills the RIDDOR form F2508 (the template the F2058 setting
    ''' names, made here with some of its text fields) and writes the filled copy, whose fields are
    ''' given (name=value, a value's lines joined with ", "). The accident is deleted.
    ''' </summary>
    Private Function RiddorFilled(ByVal seqId As String) As String
        ' The form the F2058 setting names (read upper-cased), beside the program.
        Dim template As String = "F2508.PDF"
        Using doc As New PdfSharp.Pdf.PdfDocument()
            doc.AddPage()
            Dim fields As New PdfSharp.Pdf.PdfArray(doc)
            For Each name As String In {"parta q1", "parta q2", "partb q1", "partb q2", "partc q1", "partc q2", "partc q6", "part h signature"}
                Dim field As New PdfSharp.Pdf.PdfDictionary(doc)
                field.Elements.SetName("/FT", "/Tx")
                field.Elements.SetString("/T", name)
                doc.Internals.AddObject(field)
                fields.Elements.Add(field.Reference)
            Next
            Dim form As New PdfSharp.Pdf.PdfDictionary(doc)
            form.Elements("/Fields") = fields
            doc.Internals.AddObject(form)
            doc.Internals.Catalog.Elements("/AcroForm") = form.Reference
            Dim bytes As New IO.MemoryStream()
            doc.Save(bytes)
            IO.File.WriteAllBytes(template, bytes.ToArray())
        End Using
        ' The program's settings file where gfncINI reads it.
        Dim config As String = IO.Directory.GetParent(AppDomain.CurrentDomain.BaseDirectory).FullName & "\System\SelvoZa.exe.config"
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(config)))
        Dim original As String = If(IO.File.Exists(config), IO.File.ReadAllText(config), Nothing)
        IO.File.WriteAllText(config, "<configuration><appSettings><add key=""F2058"" value=""F2508.PDF"" /></appSettings></configuration>")
        Dim output As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileName(template))
        IO.File.Delete(output)
        Try
            Dim frm As frmDrarovikMaint = AccidentForm("E", seqId)
            OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Output))
            HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
            Using filled = PdfSharp.Pdf.IO.PdfReader.Open(output, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                Dim fields = filled.Internals.Catalog.Elements.GetDictionary("/AcroForm").Elements.GetArray("/Fields")
                Return String.Join("; ", Enumerable.Range(0, fields.Elements.Count).Select(Function(i) fields.Elements.GetDictionary(i)).Select(Function(f) f.Elements.GetString("/T") & "=" & f.Elements.GetString("/V").Replace(vbLf, ", ").Replace(vbCr, "")))
            End Using
        Finally
            If original Is Nothing Then IO.File.Delete(config) Else IO.File.WriteAllText(config, original)
            IO.File.Delete(template)
        End Try
    End Function

    ''' <summary>A visitor's accident on the RIDDOR form: the reporter, the incident, and the injured person with their address.</summary>
    Private Sub AccidentRiddor()
        Result("filled", RiddorFilled(NewAccident("Fay Gold")))
    End Sub

    ''' <summary>An employee's accident reported by an employee, on the RIDDOR form: both their jobs.</summary>
    Private Sub AccidentRiddorJobs()
        Dim frm As frmDrarovikMaint = EmployeeAccident()
        Dim seqId As String = frm.KeyValue
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("filled", RiddorFilled(seqId))
    End Sub

#Region "Session Contracts"

    ''' <summary>The session contract screen opened by the launcher (docked) in a mode; action runs on it, then it is closed if still open.</summary>
    Private Sub OnContract(ByVal mode As String, ByVal key As String, ByVal action As Action(Of frmDrarovikMaint))
        Dim screen As frmDrarovikMaint = LaunchModuleForm("JSSessionContracts", "frmSessionContracts", mode, key)
        action(screen)
        If Not screen.IsDisposed Then screen.Dispose()
    End Sub

    ''' <summary>The seeded contract's dates as the seed leaves them: one booked, two open.</summary>
    Private Sub SeededContractDates()
        ' (the ids it takes may have gone to another contract's dates in an earlier job)
        HRDataFunctions.gfncExecute("DELETE FROM PAYCONDET WHERE CONTRACT_ID = '1' OR SEQ_ID IN (1, 2, 3)", "")
        HRDataFunctions.gfncExecute("INSERT INTO PAYCONDET (VARIATION_ID, SEQ_ID, CONTRACT_ID, CONT_DATE, STATUS_ID) VALUES ('SELV', 1, '1', '2026-01-06', 'B'), ('SELV', 2, '1', '2026-01-13', 'O'), ('SELV', 3, '1', '2026-01-20', 'O')", "")
    End Sub

    ''' <summary>A contract of employee E101 typed into the contract screen: its code, description, dates and weekday.</summary>
    Private Sub FillContract(ByVal frm As Control, ByVal code As String, ByVal description As String, ByVal first As Date, ByVal last As Date, ByVal day As String)
        FindControl(frm, "txtCODE_ID").Text = code
        FindControl(frm, "txtEMP_ID").Text = "E101"
        FindControl(frm, "txtDESCRIPTION").Text = description
        FindControl(frm, "dtpSTART_DATE").Text = first.ToShortDateString()
        FindControl(frm, "dtpEND_DATE").Text = last.ToShortDateString()
        CType(FindControl(frm, "cboDAY_NUMBER"), ComboBox).SelectedValue = day
    End Sub

    ''' <summary>The seeded contract loads with its dates and an amended description is saved; a new contract gets its weekly dates.</summary>
    Private Sub ContractLoadSave()
        HRDataFunctions.gfncExecute("UPDATE PAYCON SET DESCRIPTION = 'Evening pottery' WHERE VARIATION_ID = 'SELV' AND CODE_ID = '1'", "")
        SeededContractDates()
        OnContract("A", "1", Sub(frm)
                                 Result("loaded", FindControl(frm, "txtDESCRIPTION").Text & ", " & FindControl(frm, "txtEMP_ID").Text & ", " & FindControl(frm, "dtpSTART_DATE").Text & ", " & CType(FindControl(frm, "txtCONT_RATE"), Object).Value)
                                 Result("dates", CType(FindControl(frm, "gexContractDates"), Janus.Windows.GridEX.GridEX).RowCount)
                                 FindControl(frm, "txtDESCRIPTION").Text = "Evening pottery and glazing"
                                 frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
                             End Sub)
        Result("saved", Sql("SELECT CONCAT(DESCRIPTION, ', ', EMP_ID, ', ', COURSE_ID, ', ', STATUS_ID, ', ', DAY_NUMBER) FROM PAYCON WHERE CODE_ID = '1'"))
        HRDataFunctions.gfncExecute("DELETE FROM PAYCONDET WHERE CONTRACT_ID = '900'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PAYCON WHERE CODE_ID = '900'", "")
        OnContract("I", "", Sub(frm)
                                FillContract(frm, "900", "Saturday drawing", New Date(2026, 1, 3), New Date(2026, 1, 17), "6")
                                frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
                            End Sub)
        Result("inserted", Sql("SELECT CONCAT(DESCRIPTION, ', ', EMP_ID) FROM PAYCON WHERE CODE_ID = '900'"))
        Result("newDates", Sql("SELECT GROUP_CONCAT(DATE_FORMAT(CONT_DATE, '%d/%m') ORDER BY CONT_DATE) FROM PAYCONDET WHERE CONTRACT_ID = '900'"))
    End Sub

    ''' <summary>Contract dates: an open date is deleted (after the question), a booked one is not; a date's note is written.</summary>
    Private Sub ContractDates()
        SeededContractDates()
        OnContract("A", "1", Sub(frm)
                                 Dim grid As Janus.Windows.GridEX.GridEX = FindControl(frm, "gexContractDates")
                                 grid.Row = 0
                                 Result("bookedAsked", OnDialog(Sub() CType(Member(frm, "deleteButton"), ToolStripButton).PerformClick()) IsNot Nothing)
                                 grid.Row = 2
                                 Result("openAsked", OnDialog(Sub() CType(Member(frm, "deleteButton"), ToolStripButton).PerformClick(), Sub(box) box.DialogResult = DialogResult.OK) IsNot Nothing)
                                 Result("rows", grid.RowCount)
                                 grid.Row = 1
                                 OnDialog(Sub() CType(Member(frm, "notesButton"), ToolStripButton).PerformClick(), Sub(box) WriteNote(box, "Cover", "Room 4 instead"))
                                 Result("preview", CStr(grid.GetRow(1).Cells("NOTE_TEXT").Value))
                             End Sub)
        Result("dates", Sql("SELECT GROUP_CONCAT(CONCAT(DATE_FORMAT(CONT_DATE, '%d/%m'), ' ', STATUS_ID) ORDER BY CONT_DATE) FROM PAYCONDET WHERE CONTRACT_ID = '1'"))
        Result("note", Sql("SELECT NOTE_TEXT FROM ADMNOTE WHERE SEQ_ID = (SELECT NOTE_ID FROM PAYCONDET WHERE CONTRACT_ID = '1' AND SEQ_ID = 2)"))
    End Sub

    ''' <summary>New on the contracts' list typed with the seeded contract's code: its Save writes nothing and the screen stays.</summary>
    Private Sub ContractNewWithATakenCode()
        HRDataFunctions.gfncExecute("UPDATE PAYCON SET DESCRIPTION = 'Evening pottery' WHERE CODE_ID = '1'", "")
        SeededContractDates()
        Dim container As Control = ContractList()
        ClickTool("Modules", "modulesNew")
        Dim frm As Control = container.Controls(0)
        FillContract(frm, "1", "Friday printmaking", New Date(2026, 3, 6), New Date(2026, 3, 20), "5")
        Result("shown", OnDialog(Sub() ClickTool("Form", "formSave")))
        Result("open", container.Controls.Contains(frm))
        Result("contract", Sql("SELECT DESCRIPTION FROM PAYCON WHERE CODE_ID = '1'"))
        Result("dates", Sql("SELECT GROUP_CONCAT(CONCAT(DATE_FORMAT(CONT_DATE, '%d/%m'), ' ', STATUS_ID) ORDER BY CONT_DATE) FROM PAYCONDET WHERE CONTRACT_ID = '1'"))
    End Sub

#End Region

#Region "Session Contracts and Accident Records from the desktop"

    ''' <summary>A user's click (ClickItem) on a tool of a tab of the desktop's ribbon, on its button shown on the tab's page; the item that the mouse reached.</summary>
    Private Function ClickTool(ByVal tab As String, ByVal key As String) As ToolStripItem
        Return ClickItem(ToolButton(tab, key))
    End Function

    ''' <summary>The button that shows a tool of a tab of the desktop's ribbon on the tab's page.</summary>
    Private Function ToolButton(ByVal tab As String, ByVal key As String) As ToolStripItem
        For Each group As Object In Member(desktop, "MainToolbarManager").Ribbon.Tabs(tab).Groups
            For Each tool As Object In group.Tools
                If tool.Key = key Then Return Member(tool, "Item")
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A module's list as its tree item opens it, the module opened first from its entry in the
    ''' application menu (which shows and selects the Modules tab); the screens' container.
    ''' </summary>
    Private Function OpenList(ByVal moduleId As String, ByVal key As String) As Control
        LoadModules()
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        Run(manager, "ToolClicked", manager.Ribbon.ApplicationMenu.ToolAreaLeft.Tools(moduleId))
        Return OpenNode(moduleId, key)
    End Function

    ''' <summary>The values of a column that the modules grid (or the grid given) lists, joined with commas.</summary>
    Private Function Listed(ByVal column As String, Optional ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid = Nothing) As String
        Return String.Join(",", If(grid, CType(Member(desktop, "modulesGrid"), Infragistics.Win.UltraWinGrid.UltraGrid)).Rows.Cast(Of Object).Select(Function(r) Convert.ToString(r.GetCellValue(column)).Trim()))
    End Function

    ''' <summary>Edit on the modules grid's row whose column holds value, the row clicked; the screen it docks in the container.</summary>
    Private Function EditRow(ByVal container As Control, ByVal column As String, ByVal value As String) As Control
        ClickRow(Member(desktop, "modulesGrid"), column, value)
        ClickTool("Modules", "modulesEdit")
        Return container.Controls(0)
    End Function

    ''' <summary>A click on the first shown cell of the grid's row whose column holds value, as the user selects the row.</summary>
    Private Sub ClickRow(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal column As String, ByVal value As String)
        ClickHeader(grid, grid.DisplayLayout.Bands(0).GetFirstVisibleCol().Key, grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) Convert.ToString(r.GetCellValue(column)).Trim() = value).Index)
    End Sub

    ''' <summary>The contracts' list as the Session Contracts tree item opens it; the screens' container.</summary>
    Private Function ContractList() As Control
        Dim container As Control = OpenList("SESSCON", "GarraRia.frmGrid.PAYCON.JSSessionContracts.frmSessionContracts")
        Result("listed", Listed("DESCRIPTION"))
        Return container
    End Function

    ''' <summary>New on the contracts' list opens an empty contract docked with the Form tab; its description typed, Save writes it with its dates and lists it.</summary>
    Private Sub ContractNewFromDesktop()
        HRDataFunctions.gfncExecute("DELETE FROM PAYCONDET WHERE CONTRACT_ID = '901'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PAYCON WHERE CODE_ID = '901'", "")
        Dim container As Control = ContractList()
        ClickTool("Modules", "modulesNew")
        Dim frm As Control = container.Controls(0)
        Result("new", frm.Name & " " & Member(desktop, "MainToolbarManager").Ribbon.Tabs("Form").Visible)
        FillContract(frm, "901", String.Empty, New Date(2026, 2, 2), New Date(2026, 2, 9), "1")
        TypeInto(FindControl(frm, "txtDESCRIPTION"), "Monday life drawing")
        ClickTool("Form", "formSave")
        Result("inserted", Sql("SELECT CONCAT(DESCRIPTION, ', ', EMP_ID, ', ', (SELECT COUNT(*) FROM PAYCONDET WHERE CONTRACT_ID = '901')) FROM PAYCON WHERE CODE_ID = '901'"))
        Result("relisted", Listed("DESCRIPTION"))
    End Sub

    ''' <summary>Edit on a contract's row opens it docked with its record and the Form tab, whose Save writes the amendment and whose Close returns to the list.</summary>
    Private Sub ContractEditFromDesktop()
        HRDataFunctions.gfncExecute("UPDATE PAYCON SET DESCRIPTION = 'Evening pottery' WHERE CODE_ID = '1'", "")
        Dim container As Control = ContractList()
        Dim frm As Control = EditRow(container, "CODE_ID", "1")
        Result("edited", frm.Name & " " & Member(desktop, "MainToolbarManager").Ribbon.Tabs("Form").Visible & " " & FindControl(frm, "txtDESCRIPTION").Text)
        FindControl(frm, "txtDESCRIPTION").Text = "Evening pottery (advanced)"
        ClickTool("Form", "formSave")
        Result("amended", Sql("SELECT DESCRIPTION FROM PAYCON WHERE CODE_ID = '1'"))
        EditRow(container, "CODE_ID", "1")
        ClickTool("Form", "formClose")
        Result("closed", container.Controls(0).Name & " " & Member(desktop, "MainToolbarManager").Ribbon.Tabs("Form").Visible)
    End Sub

    ''' <summary>The Accident Records tree item lists the accidents; Edit on an accident's row (clicked) opens it docked with its record, whose Save closes it and reloads the list with that row active.</summary>
    Private Sub AccidentEditFromDesktop()
        Dim seqId As String = NewAccident("Ivy Lane")
        Dim container As Control = OpenList("Accident Recording", "GarraRia.frmGrid.PNLEMPACD.JSAccidentRecording.frmAccidentRecord")
        Result("listed", Listed("ACC_NAME"))
        Dim frm As frmDrarovikMaint = EditRow(container, "SEQ_ID", seqId)
        Result("edited", frm.Name & " " & frm.Mode & " " & (frm.KeyValue = seqId) & " " & Member(desktop, "MainToolbarManager").Ribbon.Tabs("Form").Visible & " " & FindControl(frm, "txtNAME").Text & " " & FindControl(frm, "dtpINC_DATE").Text)
        ClickTool("Form", "formSave")
        Result("saved", (CType(Member(desktop, "modulesGrid"), Infragistics.Win.UltraWinGrid.UltraGrid).ActiveRow.GetCellValue("SEQ_ID") = seqId) & " " & Member(desktop, "MainToolbarManager").Ribbon.Tabs("Form").Visible)
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>
    ''' Amending a contract keeps its open dates as they stand (one deleted, one with a note); a
    ''' longer schedule adds its new date and keeps the rows that stay in it.
    ''' </summary>
    Private Sub ContractScheduleKept()
        SeededContractDates()
        HRDataFunctions.gfncExecute("UPDATE PAYCON SET END_DATE = '2026-01-20' WHERE CODE_ID = '1'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PAYCONDET WHERE CONTRACT_ID = '1' AND SEQ_ID = 3", "")
        HRDataFunctions.gfncExecute("UPDATE PAYCONDET SET NOTE_ID = 'N-29' WHERE CONTRACT_ID = '1' AND SEQ_ID = 2", "")
        Dim dates As String = "SELECT GROUP_CONCAT(CONCAT(DATE_FORMAT(CONT_DATE, '%d/%m'), ' ', STATUS_ID, ' ', COALESCE(NOTE_ID, '-')) ORDER BY CONT_DATE) FROM PAYCONDET WHERE CONTRACT_ID = '1'"
        OnContract("A", "1", Sub(frm)
                                 FindControl(frm, "txtDESCRIPTION").Text = "Evening pottery for adults"
                                 frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
                             End Sub)
        Result("amended", Sql(dates))
        OnContract("A", "1", Sub(frm)
                                 FindControl(frm, "dtpEND_DATE").Text = New Date(2026, 1, 27).ToShortDateString()
                                 frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
                             End Sub)
        Result("extended", Sql(dates))
    End Sub

    ''' <summary>Pay Mix from the tree opens once for a new mix, which its OK saves.</summary>
    Private Sub PayMixFromTree()
        HRDataFunctions.gfncExecute("DELETE FROM PAYMIX WHERE COURSE_ID = 'MUS'", "")
        Dim screen As Form = Nothing
        Result("shown", OnDialog(Sub() OpenItem("SESSCON", "JSSessionContracts.frmPAYMIX.I"),
                                 Sub(frm)
                                     screen = frm
                                     FindControl(frm, "txtCOURSE_ID").Text = "MUS"
                                     FindControl(frm, "txtSUBJECT_ID").Text = "PNO"
                                     FindControl(frm, "txtDESCRIPTION").Text = "Music - Piano"
                                     Result("message", OnDialog(Sub() CType(FindControl(frm, "cmdOK"), Button).PerformClick()))
                                 End Sub))
        Result("row", Sql("SELECT DESCRIPTION FROM PAYMIX WHERE COURSE_ID = 'MUS' AND SUBJECT_ID = 'PNO'"))
        screen.Dispose()
        ' The mix's code is freed for the pay mix job, which numbers from an empty table.
        HRDataFunctions.gfncExecute("DELETE FROM PAYMIX WHERE COURSE_ID = 'MUS'", "")
    End Sub

    ''' <summary>A record that is not on file, viewed: the grievance test screen, and a deleted accident.</summary>
    Private Sub RecordNotOnFile()
        Dim screen As Form = Nothing
        Result("grievance", OnDialog(Sub() LaunchModuleForm("JSSessionContracts", "frmTest", "E", "99999"),
                                     Sub(box) screen = Application.OpenForms.Cast(Of Form).First(Function(f) f.Name = "frmTest")))
        ' A dialog is the shower's to dispose (here, not on the finalizer thread).
        screen.Dispose()
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '99999'", "")
        Result("accident", OnDialog(Sub() AccidentForm("E", "99999")))
    End Sub

#End Region

#Region "Pay mix"

    ''' <summary>A session contracts dialog screen opened by the launcher in a mode; action runs on its first showing. The messages it gave.</summary>
    Private Function OnScreen(ByVal form As String, ByVal mode As String, ByVal code As String, ByVal action As Action(Of Form)) As String
        Dim messages As String = Nothing
        Dim screen As Form = Nothing
        ' Its messages are watched while the action runs.
        OnDialog(Sub() LaunchModuleForm("JSSessionContracts", form, mode, code),
                 Sub(frm)
                     If screen Is Nothing Then messages = OnDialog(Sub() action(frm))
                     screen = frm
                 End Sub)
        ' A dialog is the shower's to dispose (here, not on the finalizer thread).
        screen.Dispose()
        Return messages
    End Function

    ''' <summary>A course and subject mix inserted, amended and deleted from its screen; one without a course refused.</summary>
    Private Sub PayMix()
        HRDataFunctions.gfncExecute("DELETE FROM PAYMIX WHERE COURSE_ID IN ('ART', '')", "")
        Dim fill = Sub(frm As Form, course As String)
                       FindControl(frm, "txtCOURSE_ID").Text = course
                       FindControl(frm, "txtSUBJECT_ID").Text = "POT"
                       FindControl(frm, "txtDESCRIPTION").Text = "Art - Pottery"
                       CType(FindControl(frm, "cmdOK"), Button).PerformClick()
                   End Sub
        Result("inserted", OnScreen("frmPAYMIX", "I", "", Sub(frm) fill(frm, "ART")))
        Dim code As String = Sql("SELECT CODE_ID FROM PAYMIX WHERE COURSE_ID = 'ART' AND SUBJECT_ID = 'POT'")
        Result("row", Sql("SELECT CONCAT(CODE_ID, ' ', DESCRIPTION) FROM PAYMIX WHERE CODE_ID = '" & code & "'"))
        Result("refused", OnScreen("frmPAYMIX", "I", "", Sub(frm) fill(frm, "")))
        OnScreen("frmPAYMIX", "A", code, Sub(frm)
                                FindControl(frm, "txtDESCRIPTION").Text = "Art - Pottery and glazing"
                                CType(FindControl(frm, "cmdOK"), Button).PerformClick()
                            End Sub)
        Result("amended", Sql("SELECT DESCRIPTION FROM PAYMIX WHERE CODE_ID = '" & code & "'"))
        OnScreen("frmPAYMIX", "D", code, Sub(frm) CType(FindControl(frm, "cmdOK"), Button).PerformClick())
        Result("deleted", Sql("SELECT COUNT(*) FROM PAYMIX WHERE VARIATION_ID = 'SELV'"))
    End Sub

#End Region

#Region "Grievance test screen"

    ''' <summary>frmTest's grievance record through its update class (TestUO): inserted, read back and amended.</summary>
    Private Sub GrievanceRecord()
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPGRV WHERE REFERENCE_ID = 'G-1'", "")
        OnScreen("frmTest", "I", "", Sub(frm)
                                         FindControl(frm, "txtSTATUS_ID").Text = "OPEN"
                                         FindControl(frm, "txtDESCRIPTION").Text = "Rota complaint"
                                         FindControl(frm, "txtREFERENCE_ID").Text = "G-1"
                                         CType(FindControl(frm, "cmdOK"), Button).PerformClick()
                                         Result("cleared", FindControl(frm, "txtDESCRIPTION").Text = String.Empty)
                                     End Sub)
        Dim seqId As String = Sql("SELECT SEQ_ID FROM PNLEMPGRV WHERE REFERENCE_ID = 'G-1'")
        Result("inserted", Sql("SELECT CONCAT(VARIATION_ID, ' ', STATUS_ID, ' ', DESCRIPTION) FROM PNLEMPGRV WHERE SEQ_ID = '" & seqId & "'"))
        OnScreen("frmTest", "A", seqId, Sub(frm)
                                            Result("loaded", FindControl(frm, "txtSTATUS_ID").Text & " " & FindControl(frm, "txtDESCRIPTION").Text)
                                            FindControl(frm, "txtDESCRIPTION").Text = "Rota complaint upheld"
                                            CType(FindControl(frm, "cmdOK"), Button).PerformClick()
                                        End Sub)
        Result("amended", Sql("SELECT CONCAT(COUNT(*), ' ', MAX(DESCRIPTION)) FROM PNLEMPGRV WHERE REFERENCE_ID = 'G-1'"))
    End Sub

#End Region

End Module
