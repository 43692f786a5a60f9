' Loads per-user display preferences from the "VAR" parameter group through HRDataFunctions, holds
' them as typed fields, and writes them back as strings when Save is called. Each settings class
' follows the same steps: the constructor asks for a fixed set of keys in one call, turns each
' returned string into a typed value (falling back to a default when the string is empty),
' properties change only the in-memory copy, and Save builds a fresh string dictionary and writes
' it in one call. Colours are stored as the text of their signed ARGB integer, so a saved value
' reads back to the same colour. DashboardItem only holds values in memory and is not loaded or
' saved here.
Imports GarraRia

''' <summary>
''' Grid colours and the grid-lines flag for one user. Its values are loaded in the constructor and
''' persisted only when Save runs.
''' </summary>
Public Class GridSettings
    Private Const GRID_BAR_COLOUR As String = "GRD_BARCLR"
    Private Const GRID_NOTES_TEXT_COLOUR As String = "GRD_NTECLR"
    Private Const GRID_ATTACHMENTS_TEXT_COLOUR As String = "GRD_ATTCLR"
    Private Const GRID_WORKFLOW_TEXT_COLOUR As String = "GRD_WFCLR"
    Private Const GRID_LINES As String = "GRD_LINES"

    Private mUserId As String
    Private mBarColour, mNotesTextColour, mAttachmentsTextColour, mWFTextColour As System.Drawing.Color
    Private mGridLines As Boolean

    Public Sub New(userId As String)
        mUserId = userId

        ' The code below indexes prefs by each requested key without checking for it, so it
        ' expects every requested key to come back, with an empty string standing for an unset
        ' value; a missing key would raise KeyNotFoundException.
        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {GRID_BAR_COLOUR, GRID_NOTES_TEXT_COLOUR, GRID_ATTACHMENTS_TEXT_COLOUR, GRID_WORKFLOW_TEXT_COLOUR, GRID_LINES})

        ' The default bar colour is opaque (169,193,222), whose ToArgb is &HFFA9C1DE, or -5652002
        ' as a signed Integer. Once saved it is stored as "-5652002" and comes back through the
        ' numeric branch of GetColour.
        mBarColour = GetColour(prefs(GRID_BAR_COLOUR), System.Drawing.Color.FromArgb(169, 193, 222))
        mNotesTextColour = GetColour(prefs(GRID_NOTES_TEXT_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.Blue))
        mAttachmentsTextColour = GetColour(prefs(GRID_ATTACHMENTS_TEXT_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.Green))
        mWFTextColour = GetColour(prefs(GRID_WORKFLOW_TEXT_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.DarkOrange))

        ' Save writes the Boolean as "True" or "False", which Boolean.Parse reads back. An unset
        ' value means no grid lines.
        If prefs(GRID_LINES) <> String.Empty Then
            mGridLines = Boolean.Parse(prefs(GRID_LINES))
        Else
            mGridLines = False
        End If
    End Sub

    ''' <summary>
    ''' All five keys are written on each call, so any colours still at their defaults are stored as
    ''' explicit ARGB values from then on.
    ''' </summary>
    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        prefs.Add(GRID_BAR_COLOUR, mBarColour.ToArgb.ToString)
        prefs.Add(GRID_NOTES_TEXT_COLOUR, mNotesTextColour.ToArgb.ToString)
        prefs.Add(GRID_ATTACHMENTS_TEXT_COLOUR, mAttachmentsTextColour.ToArgb.ToString)
        prefs.Add(GRID_WORKFLOW_TEXT_COLOUR, mWFTextColour.ToArgb.ToString)
        ' The Boolean is stored in a String dictionary by implicit conversion, giving "True" or
        ' "False".
        prefs.Add(GRID_LINES, mGridLines)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
    End Sub

    ''' <summary>
    ''' Turns a stored string into a colour. An empty string or "0" gives the supplied default,
    ''' numeric text is read as a packed ARGB Integer, and any other text is looked up as a colour
    ''' name.
    ''' </summary>
    Private Function GetColour(paramValue As String, defaultValue As System.Drawing.Color) As System.Drawing.Color
        Dim colour As System.Drawing.Color

        If paramValue = String.Empty Then
            colour = defaultValue
        ElseIf paramValue = "0" Then
            colour = defaultValue
        ElseIf IsNumeric(paramValue) = True Then
            colour = System.Drawing.Color.FromArgb(Integer.Parse(paramValue))
        Else
            colour = System.Drawing.Color.FromName(paramValue)
        End If

        Return colour
    End Function

    Public Property BarColour As System.Drawing.Color
        Get
            Return mBarColour
        End Get
        Set(value As System.Drawing.Color)
            mBarColour = value
        End Set
    End Property

    Public Property NotesTextColour As System.Drawing.Color
        Get
            Return mNotesTextColour
        End Get
        Set(value As System.Drawing.Color)
            mNotesTextColour = value
        End Set
    End Property

    Public Property AttachmentsTextColour As System.Drawing.Color
        Get
            Return mAttachmentsTextColour
        End Get
        Set(value As System.Drawing.Color)
            mAttachmentsTextColour = value
        End Set
    End Property

    Public Property WorkflowTextColour As System.Drawing.Color
        Get
            Return mWFTextColour
        End Get
        Set(value As System.Drawing.Color)
            mWFTextColour = value
        End Set
    End Property

    Public Property Lines As Boolean
        Get
            Return mGridLines
        End Get
        Set(value As Boolean)
            mGridLines = value
        End Set
    End Property
End Class

''' <summary>
''' Explorer bar appearance for one user. The two styles are stored as their enum integer values,
''' and the back colour as ARGB text.
''' </summary>
Public Class ExplorerBarSettings
    Private Const EXPLORER_BAR_STYLE As String = "EXP_STYLE"
    Private Const EXPLORER_BAR_GROUP_STYLE As String = "EXP_GRPSTY"
    Private Const EXPLORER_BAR_BACK_COLOUR As String = "EXP_BKCLR"

    Private mUserId As String
    Private mBarStyle As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle
    Private mBarGroupStyle As Infragistics.Win.UltraWinExplorerBar.GroupStyle
    Private mBarBackColour As System.Drawing.Color

    Public Sub New(userId As String)
        mUserId = userId

        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {EXPLORER_BAR_STYLE, EXPLORER_BAR_GROUP_STYLE, EXPLORER_BAR_BACK_COLOUR})

        ' The stored text is converted to Integer and then to the enum. Unset values fall back to
        ' the Outlook navigation pane style.
        If prefs(EXPLORER_BAR_STYLE) <> String.Empty Then
            mBarStyle = CInt(prefs(EXPLORER_BAR_STYLE))
        Else
            mBarStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane
        End If

        If prefs(EXPLORER_BAR_GROUP_STYLE) <> String.Empty Then
            mBarGroupStyle = CInt(prefs(EXPLORER_BAR_GROUP_STYLE))
        Else
            mBarGroupStyle = Infragistics.Win.UltraWinExplorerBar.GroupStyle.Default
        End If

        ' The colour is decoded by the shared Preferences.GetColour helper rather than a local
        ' copy, with white as the fallback.
        mBarBackColour = Preferences.GetColour(prefs(EXPLORER_BAR_BACK_COLOUR), System.Drawing.Color.White)
    End Sub

    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' CInt gives the enum's underlying number, which then becomes text in the String
        ' dictionary. This is the form the constructor reads back with CInt.
        prefs.Add(EXPLORER_BAR_STYLE, CInt(mBarStyle))
        prefs.Add(EXPLORER_BAR_GROUP_STYLE, CInt(mBarGroupStyle))
        prefs.Add(EXPLORER_BAR_BACK_COLOUR, mBarBackColour.ToArgb.ToString)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
    End Sub

    Public Property BarStyle As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle
        Get
            Return mBarStyle
        End Get
        Set(value As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle)
            mBarStyle = value
        End Set
    End Property

    Public Property GroupStyle As Infragistics.Win.UltraWinExplorerBar.GroupStyle
        Get
            Return mBarGroupStyle
        End Get
        Set(value As Infragistics.Win.UltraWinExplorerBar.GroupStyle)
            mBarGroupStyle = value
        End Set
    End Property

    Public Property BackColour As System.Drawing.Color
        Get
            Return mBarBackColour
        End Get
        Set(value As System.Drawing.Color)
            mBarBackColour = value
        End Set
    End Property
End Class

''' <summary>
''' Colours used for custom-field states, both defaulting to the system ControlText colour when
''' unset.
''' </summary>
Public Class CustomSettings
    Private Const UDF_MANDATORY_COLOUR As String = "UDFMANCLR"
    Private Const UDF_WARNING_COLOUR As String = "UDFWARNCLR"

    Private mUserId As String
    Private mMandatoryColour, mWarningColour As System.Drawing.Color

    Public Sub New(userId As String)
        mUserId = userId

        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {UDF_MANDATORY_COLOUR, UDF_WARNING_COLOUR})

        mMandatoryColour = Preferences.GetColour(prefs(UDF_MANDATORY_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.ControlText))
        mWarningColour = Preferences.GetColour(prefs(UDF_WARNING_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.ControlText))
    End Sub

    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        prefs.Add(UDF_MANDATORY_COLOUR, mMandatoryColour.ToArgb.ToString)
        prefs.Add(UDF_WARNING_COLOUR, mWarningColour.ToArgb.ToString)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
    End Sub

    Public Property MandatoryColour As System.Drawing.Color
        Get
            Return mMandatoryColour
        End Get
        Set(value As System.Drawing.Color)
            mMandatoryColour = value
        End Set
    End Property

    Public Property WarningColour As System.Drawing.Color
        Get
            Return mWarningColour
        End Get
        Set(value As System.Drawing.Color)
            mWarningColour = value
        End Set
    End Property
End Class

''' <summary>
''' Holds only the width of the modules explorer bar, with a default of 250.
''' </summary>
Public Class ModulesSettings
    Private Const MODULE_EXPLORER_BAR_WIDTH As String = "MOD_OPT_W"

    Private mUserId As String
    Private mExpBarWidth As Integer

    Public Sub New(userId As String)
        mUserId = userId

        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {MODULE_EXPLORER_BAR_WIDTH})

        ' IIf evaluates both branches and returns Object, so the stored text (for example "300")
        ' is converted to Integer on assignment. An empty value yields 250.
        mExpBarWidth = IIf(prefs(MODULE_EXPLORER_BAR_WIDTH) <> String.Empty, prefs(MODULE_EXPLORER_BAR_WIDTH), 250)
    End Sub

    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        prefs.Add(MODULE_EXPLORER_BAR_WIDTH, mExpBarWidth)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
    End Sub

    Public Property ExplorerBarWidth As Integer
        Get
            Return mExpBarWidth
        End Get
        Set(value As Integer)
            mExpBarWidth = value
        End Set
    End Property
End Class

''' <summary>
''' Employee record layout: which panels show, the explorer bar width, the grid splitter position
''' and the diary category colours.
''' </summary>
Public Class HRRecordSettings
    Private Const EMPLOYEE_SUMMARY As String = "EMP_SUM"
    Private Const EMPLOYEE_EXPLORER_BAR As String = "EMP_OPT"
    Private Const EMPLOYEE_CUSTOM_FIELDS As String = "EMP_UDF"
    Private Const EMPLOYEE_EXPLORER_BAR_WIDTH As String = "EMP_OPT_W"
    Private Const GRIDS_SPLITTER_PERCENTAGE As String = "HR_GRIDS_S"

    Private Const DIARY_TRAINING_COLOUR As String = "EMP_DRYTRN"
    Private Const DIARY_ABSENCE_COLOUR As String = "EMP_DRYABS"
    Private Const DIARY_LEAVE_COLOUR As String = "EMP_DRYLVE"

    Private mUserId As String
    Private mShowEmployeeSummary, mShowExplorerBar, mShowCustomFields As Boolean
    Private mExpBarWidth As Integer
    Private mGridsSplitterPercentage As Double
    Private mDiaryTrainingColour, mDiaryAbsenceColour, mDiaryLeaveColour As System.Drawing.Color

    Public Sub New(userId As String)
        mUserId = userId

        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {EMPLOYEE_EXPLORER_BAR, EMPLOYEE_SUMMARY, EMPLOYEE_CUSTOM_FIELDS, EMPLOYEE_EXPLORER_BAR_WIDTH, GRIDS_SPLITTER_PERCENTAGE, _
            DIARY_TRAINING_COLOUR, DIARY_ABSENCE_COLOUR, DIARY_LEAVE_COLOUR})

        ' Only the exact text "OFF" hides a panel. An empty or unset value and "ON" both show it,
        ' so panels are visible by default.
        mShowEmployeeSummary = IIf(prefs(EMPLOYEE_SUMMARY) <> "OFF", True, False)
        mShowExplorerBar = IIf(prefs(EMPLOYEE_EXPLORER_BAR) <> "OFF", True, False)
        mShowCustomFields = IIf(prefs(EMPLOYEE_CUSTOM_FIELDS) <> "OFF", True, False)

        ' As in ModulesSettings, the stored text is converted to Integer, with 250 used when the
        ' value is unset.
        mExpBarWidth = IIf(prefs(EMPLOYEE_EXPLORER_BAR_WIDTH) <> String.Empty, prefs(EMPLOYEE_EXPLORER_BAR_WIDTH), 250)
        ' The splitter fraction defaults to 0.8. Save writes the Double back as text, and that
        ' text is converted again here on the next load.
        mGridsSplitterPercentage = IIf(prefs(GRIDS_SPLITTER_PERCENTAGE) <> String.Empty, prefs(GRIDS_SPLITTER_PERCENTAGE), 0.8)

        mDiaryTrainingColour = GetColour(prefs(DIARY_TRAINING_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.Aqua))
        mDiaryAbsenceColour = GetColour(prefs(DIARY_ABSENCE_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.Red))
        mDiaryLeaveColour = GetColour(prefs(DIARY_LEAVE_COLOUR), System.Drawing.Color.FromKnownColor(KnownColor.Yellow))
    End Sub

    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' The flags are written as "ON" or "OFF", though only "OFF" matters when reading them
        ' back.
        prefs.Add(EMPLOYEE_SUMMARY, IIf(mShowEmployeeSummary, "ON", "OFF"))
        prefs.Add(EMPLOYEE_EXPLORER_BAR, IIf(mShowExplorerBar, "ON", "OFF"))
        prefs.Add(EMPLOYEE_CUSTOM_FIELDS, IIf(mShowCustomFields, "ON", "OFF"))
        prefs.Add(EMPLOYEE_EXPLORER_BAR_WIDTH, mExpBarWidth)
        prefs.Add(GRIDS_SPLITTER_PERCENTAGE, mGridsSplitterPercentage)

        prefs.Add(DIARY_TRAINING_COLOUR, mDiaryTrainingColour.ToArgb.ToString)
        prefs.Add(DIARY_ABSENCE_COLOUR, mDiaryAbsenceColour.ToArgb.ToString)
        prefs.Add(DIARY_LEAVE_COLOUR, mDiaryLeaveColour.ToArgb.ToString)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
    End Sub

    ''' <summary>
    ''' Same decoding as GridSettings.GetColour: empty or "0" gives the default, numeric text is
    ''' ARGB, and other text is a colour name.
    ''' </summary>
    Private Function GetColour(paramValue As String, defaultValue As System.Drawing.Color) As System.Drawing.Color
        Dim colour As System.Drawing.Color

        If paramValue = String.Empty Then
            colour = defaultValue
        ElseIf paramValue = "0" Then
            colour = defaultValue
        ElseIf IsNumeric(paramValue) = True Then
            colour = System.Drawing.Color.FromArgb(Integer.Parse(paramValue))
        Else
            colour = System.Drawing.Color.FromName(paramValue)
        End If

        Return colour
    End Function

    Public Property ShowEmployeeSummary As Boolean
        Get
            Return mShowEmployeeSummary
        End Get
        Set(value As Boolean)
            mShowEmployeeSummary = value
        End Set
    End Property

    Public Property ShowExplorerBar As Boolean
        Get
            Return mShowExplorerBar
        End Get
        Set(value As Boolean)
            mShowExplorerBar = value
        End Set
    End Property

    Public Property ShowCustomFields As Boolean
        Get
            Return mShowCustomFields
        End Get
        Set(value As Boolean)
            mShowCustomFields = value
        End Set
    End Property

    Public Property ExplorerBarWidth As Integer
        Get
            Return mExpBarWidth
        End Get
        Set(value As Integer)
            mExpBarWidth = value
        End Set
    End Property

    Public Property GridsSplitterPercentage As Double
        Get
            Return mGridsSplitterPercentage
        End Get
        Set(value As Double)
            mGridsSplitterPercentage = value
        End Set
    End Property

    Public Property DiaryTrainingColour As System.Drawing.Color
        Get
            Return mDiaryTrainingColour
        End Get
        Set(value As System.Drawing.Color)
            mDiaryTrainingColour = value
        End Set
    End Property

    Public Property DiaryAbsenceColour As System.Drawing.Color
        Get
            Return mDiaryAbsenceColour
        End Get
        Set(value As System.Drawing.Color)
            mDiaryAbsenceColour = value
        End Set
    End Property

    Public Property DiaryLeaveColour As System.Drawing.Color
        Get
            Return mDiaryLeaveColour
        End Get
        Set(value As System.Drawing.Color)
            mDiaryLeaveColour = value
        End Set
    End Property
End Class

''' <summary>
''' Query explorer bar settings. Width and maximum group headers go through the batch parameter
''' calls, while the group order is read and written separately through the NoteId parameter calls.
''' </summary>
Public Class QueriesSettings
    Private Const QUERIES_EXPLORER_BAR_WIDTH As String = "QUE_OPT_W"
    Private Const QUERIES_EXPLORER_BAR_GROUPS_ORDER As String = "QUE_OPT_GO"
    Private Const QUERIES_EXPLORER_BAR_MAX_GROUP_HEADERS As String = "QUE_OPT_GH"

    Private mUserId As String
    Private mExpBarWidth As Integer
    Private mGroupsOrder As List(Of String)
    ''' <summary>
    ''' An unset value loads as -1. The constructor does not read the stored value any further.
    ''' </summary>
    Private mNavMaxGroupHeaders As Integer

    Public Sub New(userId As String)
        mUserId = userId

        Dim prefs As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(userId, "VAR", New String() _
            {QUERIES_EXPLORER_BAR_WIDTH, QUERIES_EXPLORER_BAR_MAX_GROUP_HEADERS})

        mExpBarWidth = IIf(prefs(QUERIES_EXPLORER_BAR_WIDTH) <> String.Empty, prefs(QUERIES_EXPLORER_BAR_WIDTH), 250)
        ' The group-order key is left out of the batch request above because it is fetched on its
        ' own through gGetParameterViaNoteId.
        mNavMaxGroupHeaders = IIf(prefs(QUERIES_EXPLORER_BAR_MAX_GROUP_HEADERS) <> String.Empty, prefs(QUERIES_EXPLORER_BAR_MAX_GROUP_HEADERS), -1)
        mGroupsOrder = New List(Of String)
        Dim order As String = HRDataFunctions.gGetParameterViaNoteId(userId, "VAR", QUERIES_EXPLORER_BAR_GROUPS_ORDER)
        If order <> String.Empty Then
            ' The order is kept as comma-separated group names. A group name containing a comma
            ' would therefore come back as two entries, and empty names between commas are kept.
            Dim groups() As String = order.Split(","c)
            For Each grp As String In groups
                mGroupsOrder.Add(grp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The two numeric values are written first, then the group order in a separate call. An empty
    ''' list is saved as an empty string, which loads back as an empty list.
    ''' </summary>
    Public Sub Save()
        Dim prefs As Dictionary(Of String, String) = New Dictionary(Of String, String)
        prefs.Add(QUERIES_EXPLORER_BAR_WIDTH, mExpBarWidth)
        prefs.Add(QUERIES_EXPLORER_BAR_MAX_GROUP_HEADERS, mNavMaxGroupHeaders)

        HRDataFunctions.gSetParameters(mUserId, "VAR", prefs)
        HRDataFunctions.gSetParameterViaNoteId(mUserId, "VAR", QUERIES_EXPLORER_BAR_GROUPS_ORDER, String.Join(",", mGroupsOrder.ToArray))
    End Sub

    Public Property ExplorerBarWidth As Integer
        Get
            Return mExpBarWidth
        End Get
        Set(value As Integer)
            mExpBarWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live list, so changes a caller makes to it are included in the next
    ''' Save without setting the property.
    ''' </summary>
    Public Property GroupsOrder As List(Of String)
        Get
            Return mGroupsOrder
        End Get
        Set(value As List(Of String))
            mGroupsOrder = value
        End Set
    End Property

    Public Property NavMaxGroupHeaders As Integer
        Get
            Return mNavMaxGroupHeaders
        End Get
        Set(value As Integer)
            mNavMaxGroupHeaders = value
        End Set
    End Property


End Class

''' <summary>
''' One dashboard entry: its key, the query it shows, and whether it is displayed and expanded.
''' </summary>
Public Class DashboardItem
    Private mKey As String
    Private mQueryId As String
    Private mDisplay As Boolean
    Private mExpand As Boolean

    Public Sub New(key As String, queryId As String, display As Boolean, expand As Boolean)
        mKey = key
        mQueryId = queryId
        mDisplay = display
        mExpand = expand
    End Sub

    ''' <summary>
    ''' The key can only be set through the constructor, while the other values can be changed
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            Return mKey
        End Get
    End Property

    Public Property QueryId As String
        Get
            Return mQueryId
        End Get
        Set(value As String)
            mQueryId = value
        End Set
    End Property

    Public Property Display As Boolean
        Get
            Return mDisplay
        End Get
        Set(value As Boolean)
            mDisplay = value
        End Set
    End Property

    Public Property Expand As Boolean
        Get
            Return mExpand
        End Get
        Set(value As Boolean)
            mExpand = value
        End Set
    End Property
End Class
