Imports GarraRia

''' <summary>
''' The FE workforce checks screen, docked into the desktop by FormLauncher: runs FEWDataValidator over
''' each FE workforce employee of the company (PNLEMPFEW) and lists the errors found; a row opens that
''' employee's staff data screen as the module's layout does, and the checks run again when it closes.
''' </summary>
Public Class frmStaffChecks
  Inherits Form

  Private lvwErrors As New ListView With {.Name = "lvwErrors", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

  Sub New()
    Text = "Staff Checks"
    lvwErrors.Columns.Add("Employee", 90)
    lvwErrors.Columns.Add("Name", 160)
    lvwErrors.Columns.Add("Code", 70)
    lvwErrors.Columns.Add("Message", 420)
    Controls.Add(lvwErrors)
    AddHandler lvwErrors.ItemActivate, AddressOf lvwErrors_ItemActivate
  End Sub

  Private Sub frmStaffChecks_Load(sender As Object, e As EventArgs) Handles Me.Load
    RunChecks()
  End Sub

  Private Sub RunChecks()
    Dim validator As New FEWDataValidator
    lvwErrors.Items.Clear()
    Dim rs = HRDataFunctions.gfncExecute("select EMP_ID from PNLEMPFEW where VARIATION_ID = ? order by EMP_ID", "", HRGlobalVariables.VARIATION_ID())
    Do While Not rs.EOF
      Dim empId As String = Trim(HRDataFunctions.gfncGetValue(rs.Fields("EMP_ID")).ToString)
      Dim hrRecord As HRRecordEmployee = StaffData.Instance.GetHRRecord(empId)
      Dim name As String = If(hrRecord Is Nothing, "", Trim(hrRecord.forename) & " " & Trim(hrRecord.surname))
      validator.Validate(StaffData.Instance.GetEmployee(empId))
      For Each err As ErrorObject In validator.GetErrors()
        lvwErrors.Items.Add(New ListViewItem({empId, name, err.Code, err.Description}))
      Next
      rs.MoveNext()
    Loop
  End Sub

  ' frmStaffData works on the user's selected employee (HRGlobalFunctions.EMP_ID).
  Private Sub lvwErrors_ItemActivate(sender As Object, e As EventArgs)
    HRDataFunctions.gSetParameter(HRGlobalVariables.USER_ID(), "VAR", "EMP_ID", lvwErrors.SelectedItems(0).Text)
    Call New LanveRix.DrarovikEnvironment().Forms.LaunchDotNetForm("JSFEWorkforce", "frmStaffData", Nothing, Nothing)
    RunChecks()
  End Sub

End Class
