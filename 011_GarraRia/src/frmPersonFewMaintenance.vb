' Declares the controls, column-name constants and lookup dictionaries of a Windows Forms form for
' maintaining a person's record, covering names, birth date, gender, ethnicity, disability, up to
' five role and sub-role pairs, a DfE programme list, contract and qualification fields,
' employment start and end dates and submission exclusion. Since the class is Partial, every
' declaration here merges into one class with any other declaration of the same name in the
' assembly. The fields are only declared, with no initialisers, so nothing here gives them a
' value.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonFewMaintenance

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in the assembly, and WithEvents lets
    ''' methods bind to its events through Handles clauses; assigning a new control to one of these
    ''' fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSucessStatus As System.Windows.Forms.Label
    Friend WithEvents cmbSubRole As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Role slots 5, 4, 3 and 2 each repeat the same six controls: a group box, a delete button,
    ''' role and sub-role combo boxes and two labels. Each slot's lblMapId label is declared on its
    ''' own further down. A change to one slot's set usually has to be repeated for the other three
    ''' to keep them alike.
    ''' </summary>
    Friend WithEvents grpRole5 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDelRole5 As System.Windows.Forms.Button
    Friend WithEvents cmbRole5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSubRole5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblRole5 As System.Windows.Forms.Label
    Friend WithEvents lblSubRole5 As System.Windows.Forms.Label
    Friend WithEvents grpRole4 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDelRole4 As System.Windows.Forms.Button
    Friend WithEvents cmbRole4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSubRole4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblRole4 As System.Windows.Forms.Label
    Friend WithEvents lblSubRole4 As System.Windows.Forms.Label
    Friend WithEvents grpRole3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDelRole3 As System.Windows.Forms.Button
    Friend WithEvents cmbRole3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSubRole3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblRole3 As System.Windows.Forms.Label
    Friend WithEvents lblSubRole3 As System.Windows.Forms.Label
    Friend WithEvents btnAddRole As System.Windows.Forms.Button
    Friend WithEvents lblMapId As System.Windows.Forms.Label
    Friend WithEvents lblMapId5 As System.Windows.Forms.Label
    Friend WithEvents lblMapId4 As System.Windows.Forms.Label
    Friend WithEvents lblMapId3 As System.Windows.Forms.Label
    Friend WithEvents chkMostSeniorLeader As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The DfE programme controls form a set of four: a combo box to pick from, an add button, a
    ''' list box holding the chosen entries and a delete button.
    ''' </summary>
    Friend WithEvents btnDeleteDfe As System.Windows.Forms.Button
    Friend WithEvents lstEmpDfe As System.Windows.Forms.ListBox
    Friend WithEvents btnAddDfeToList As System.Windows.Forms.Button
    Friend WithEvents cmbDfEProgramme As System.Windows.Forms.ComboBox
    Friend WithEvents lblDfe As System.Windows.Forms.Label
    Friend WithEvents chkPayrise As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEthnicity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGender As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDisability As System.Windows.Forms.ComboBox
    Friend WithEvents lblHrGender As System.Windows.Forms.Label
    Friend WithEvents lblEthnHr As System.Windows.Forms.Label
    Friend WithEvents grpRole2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMapId2 As System.Windows.Forms.Label
    Friend WithEvents BtnDelRole2 As Button
    Friend WithEvents cmbRole2 As ComboBox
    Friend WithEvents cmbSubRole2 As ComboBox
    Friend WithEvents lblRole2 As Label
    Friend WithEvents lblSubRole2 As Label
    ''' <summary>
    ''' Each employment date has a month calendar, a button and a text box for the start date and a
    ''' matching set for the end date.
    ''' </summary>
    Friend WithEvents MnCalEndDate As MonthCalendar
    Friend WithEvents MnCalStartDate As MonthCalendar
    Friend WithEvents btnEndDate As Button
    Friend WithEvents btnStartDate As Button
    Friend WithEvents txtEndDate As TextBox
    Friend WithEvents txtStartDate As TextBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents lblUpdatedOn As Label
    Friend WithEvents chkExcludeSubmission As CheckBox
    Friend WithEvents txtWeeksAYearContractedToWork As TextBox
    Friend WithEvents lblWeeksAYearContractedToWork As Label

    ''' <summary>
    ''' These constants are column names, and several differ from the names given to them. GENDER
    ''' holds "SEX_ID", ETHNICITY holds "ETH_ORIG_ID" and MOST_SENIOR_LEADER holds
    ''' "MOST_SENIOR_ROLE", so search for a column by its string value rather than by the constant's
    ''' name.
    ''' </summary>
    Private Const VARIATION_ID As String = "VARIATION_ID"
    Private Const U_VERSION As String = "U_VERSION"
    Private Const EMP_ID As String = "EMP_ID"
    Private Const FORENAME As String = "FORENAME"
    Private Const SURNAME As String = "SURNAME"
    Private Const DATE_BIRTH As String = "DATE_BIRTH"
    Private Const GENDER As String = "SEX_ID"
    Private Const ETHNICITY As String = "ETH_ORIG_ID"
    Private Const CAMPUS_ID As String = "CAMPUS_ID"
    Private Const DISABILITY As String = "DISABILITY"
    Private Const MAIN_ROLE As String = "MAIN_ROLE"
    Private Const MOST_SENIOR_LEADER As String = "MOST_SENIOR_ROLE"
    Private Const FTE As String = "FTE"
    Private Const MAIN_SUBJECT_TAUGHT As String = "MAIN_SUBJECT_TAUGHT"
    Private Const HIGHEST_QUAL_TAUGHT As String = "HIGHEST_QUAL_TAUGHT"
    Private Const HIGHEST_QUAL_ENG As String = "HIGHEST_QUAL_ENG"
    Private Const HIGHEST_QUAL_MATHS As String = "HIGHEST_QUAL_MATHS"
    Private Const HIGHEST_TEACHING_QUAL As String = "HIGHEST_TEACHING_QUAL"
    Private Const TEACHER_QUAL_STUDIED As String = "TEACHER_QUAL_STUDIED"
    Private Const TEACHER_QUAL_FUND As String = "TEACHER_QUAL_FUND"
    Private Const PROF_TEACHING_STATUS As String = "PROF_TEACHING_STATUS"
    Private Const INDUSTRY_EXP_DURATION As String = "INDUSTRY_EXP_DURATION"
    Private Const CURR_INDUSTRY_EXP As String = "CURR_INDUSTRY_EXP"
    Private Const NUMBER_CONTRACTS As String = "NUMBER_CONTRACTS"
    Private Const SALARY As String = "SALARY"
    Private Const RATE As String = "RATE"
    Private Const WEEK_CON_HOURS As String = "WEEK_CON_HOURS"
    Private Const CON_TYPE As String = "CON_TYPE"
    Private Const EMP_START_DATE As String = "EMP_START_DATE"
    Private Const CURR_POS_DUR As String = "CURR_POS_DUR"
    Private Const FUR_EDU_DUR As String = "FUR_EDU_DUR"
    Private Const EMP_END_DATE As String = "EMP_END_DATE"
    Private Const REASON_LEAVE As String = "REASON_LEAVE"
    Private Const WEEKS_YEAR_CON_WORK As String = "WEEKS_YEAR_CON_WORK"

    ''' <summary>
    ''' GEN_ID and ETHN_ID are separate keys from the "SEX_ID" and "ETH_ORIG_ID" values above, so
    ''' the two gender and two ethnicity columns must not be swapped.
    ''' </summary>
    Private Const PAY_RISE As String = "PAY_RISE"
    Private Const GEN_ID As String = "GEN_ID"
    Private Const ETHN_ID As String = "ETHN_ID"
    Private Const UPDATED_ON As String = "UPDATED_ON"

    Private Const EXCLUDE_SUBMISSION As String = "EXCLUDE_SUBMISSION"

    ''' <summary>
    ''' Many of the lookup constants below share the same two strings, "DESCRIPTION" and "CODE_ID",
    ''' so they are interchangeable at runtime. Because each is its own Const, giving one lookup a
    ''' different column name changes only the uses of that constant.
    ''' </summary>
    Private Const ROLE_DESCRIPTION As String = "DESCRIPTION"
    Private Const ROLE_ID As String = "CODE_ID"
    Private Const SUBROLE_DESCRIPTION As String = "DESCRIPTION"
    Private Const SUBROLE_ID As String = "CODE_ID"
    Private Const DFE_PROG_ID As String = "CODE_ID"
    Private Const DFE_PROG_DESCRIPTION As String = "DESCRIPTION"

    ''' <summary>
    ''' The names are a trap here. ROLE_MAP_ID holds "ROLE_ID", while the constant named ROLE_ID
    ''' holds "CODE_ID". MAP_ID and DFE_MAP_ID both hold "MAP_ID".
    ''' </summary>
    Private Const ROLE_MAP_ID As String = "ROLE_ID"
    Private Const SUBROLE_MAP_ID As String = "SUBROLE_ID"
    Private Const MAP_ID As String = "MAP_ID"

    Private Const DFE_MAP_ID As String = "MAP_ID"
    Private Const DFE_PROG_MAP_ID As String = "DFE_PROG_ID"

    Private Const MAIN_SUB_TAUGHT_DESCRIPTION As String = "DESCRIPTION"
    Private Const MAIN_SUB_TAUGHT_ID As String = "CODE_ID"
    Private Const QUAL_DESCRIPTION As String = "DESCRIPTION"
    Private Const QUAL_ID As String = "CODE_ID"
    Private Const HIGH_TEACH_QUAL_DESCRIPTION As String = "DESCRIPTION"
    Private Const HIGH_TEACH_QUAL_ID As String = "CODE_ID"
    Private Const QUAL_FUND_DESCRIPTION As String = "DESCRIPTION"
    Private Const QUAL_FUND_ID As String = "CODE_ID"
    Private Const TEACH_STATUS_DESCRIPTION As String = "DESCRIPTION"
    Private Const TEACH_STATUS_ID As String = "CODE_ID"
    Private Const EXP_DUR_DESCRIPTION As String = "DESCRIPTION"
    Private Const EXP_DUR_ID As String = "CODE_ID"
    Private Const EXP_DESCRIPTION As String = "DESCRIPTION"
    Private Const EXP_ID As String = "CODE_ID"
    Private Const NUM_CONTRACTS_DESCRIPTION As String = "DESCRIPTION"
    Private Const NUM_CONTRACTS_ID As String = "CODE_ID"
    Private Const CONTRACT_DESCRIPTION As String = "DESCRIPTION"
    Private Const CONTRACT_ID As String = "CODE_ID"
    Private Const POS_DUR_DESCRIPTION As String = "DESCRIPTION"
    Private Const POS_DUR_ID As String = "CODE_ID"
    Private Const FE_DUR_DESCRIPTION As String = "DESCRIPTION"
    Private Const FE_DUR_ID As String = "CODE_ID"
    Private Const LEAVE_DESCRIPTION As String = "DESCRIPTION"
    Private Const LEAVE_ID As String = "CODE_ID"
    Private Const GENDER_DESCRIPTION As String = "DESCRIPTION"
    Private Const GENDER_ID As String = "CODE_ID"
    Private Const ETHNICITY_DESCRIPTION As String = "DESCRIPTION"
    Private Const ETHNICITY_ID As String = "CODE_ID"
    ''' <summary>
    ''' ETHNIC_ID and FEW_ETHN_ID name their own columns, separate from ETHNICITY_ID, which holds
    ''' "CODE_ID" like the other lookups.
    ''' </summary>
    Private Const ETHNIC_ID As String = "ETHNIC_ID"
    Private Const FEW_ETHN_ID As String = "FEW_ETHN_ID"

    Private Const DISABILITY_DESCRIPTION As String = "DESCRIPTION"
    Private Const DISABILITY_ID As String = "CODE_ID"

    ''' <summary>
    ''' The format gives a four-digit year, then a two-digit month and day, so these strings sort in
    ''' date order. Uppercase MM is the month, whereas lowercase mm would mean minutes in a .NET
    ''' format string.
    ''' </summary>
    Private Const dateFormat As String = "yyyy-MM-dd"

    ''' <summary>
    ''' Every dictionary is declared without New, so each stays Nothing until something assigns it,
    ''' and indexing one before then throws NullReferenceException. Once assigned, reading a key
    ''' that is absent throws KeyNotFoundException, which TryGetValue or ContainsKey avoids.
    ''' </summary>
    Private RoleByIndex As Dictionary(Of Integer, String)
    Private SubRoleByIndex As Dictionary(Of Integer, String)
    Private DfeByIndex As Dictionary(Of Integer, String)

    Private SubTaughtByIndex As Dictionary(Of Integer, String)
    Private HighQualByIndex As Dictionary(Of Integer, String)
    Private HighQualMathsByIndex As Dictionary(Of Integer, String)
    Private HighQualEnglishByIndex As Dictionary(Of Integer, String)

    Private HighTeachQualByIndex As Dictionary(Of Integer, String)
    Private QualFundByIndex As Dictionary(Of Integer, String)
    Private TeachStatusByIndex As Dictionary(Of Integer, String)
    Private ExpDurationByIndex As Dictionary(Of Integer, String)
    Private NumContractsByIndex As Dictionary(Of Integer, String)
    Private ContractTypeByIndex As Dictionary(Of Integer, String)
    Private ReasonLeaveByIndex As Dictionary(Of Integer, String)
    Private CurrPositionByIndex As Dictionary(Of Integer, String)
    Private FEDurationByIndex As Dictionary(Of Integer, String)
    Private FewExpByIndex As Dictionary(Of Integer, String)

    Private GenderByIndex As Dictionary(Of Integer, String)
    Private EthnicityByIndex As Dictionary(Of Integer, String)

    ''' <summary>
    ''' Unlike its neighbours, this dictionary holds EthnFewMap values rather than strings, so a
    ''' lookup returns an object reference that can be Nothing if Nothing was stored.
    ''' </summary>
    Private EthnFewMapByIndex As Dictionary(Of Integer, EthnFewMap)

    Private DisabilityByIndex As Dictionary(Of Integer, String)

End Class
