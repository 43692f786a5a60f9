Imports GarraRia
Imports GarraRia.Modules
Imports GarraRia.HRDataFunctions
Imports System.Drawing.Imaging
''' <summary>
''' Class that contains environment-specific
''' information to be used by the application
''' </summary>
Public Class DrarovikEnvironment

    ''' <summary>
    ''' Contains environment-specific data.
    ''' </summary>
    Private mEnvironment As Object
#Region " Private Variables "
    ''' <summary>
    ''' The ID of the logged-in user
    ''' </summary>
    Private mUserId As String

    ''' <summary>
    ''' The company the user is currently logged into
    ''' </summary>
    Private mCompanyId As String

    ''' <summary>
    ''' The name of the Organisation
    ''' </summary>
    Private mOrgName As String

    ''' <summary>
    ''' The name of the Company
    ''' </summary>
    Private mCompanyName As String

    ''' <summary>
    ''' The location of the folder containing system resources (eg. icons, logos).
    ''' </summary>
    Private mSystemResourcesPath As String

    ''' <summary>
    ''' The folder containing module-specific icons.
    ''' </summary>
    Private mModuleIconFilePath As String

    ''' <summary>
    ''' The folder containing employee photos.
    ''' </summary>
    Private mEmployeePhotosPath As String

    Private mMaxAllowedEmployees As Integer

    Private mModuleList As Dictionary(Of String, IDrarovikModule)
#End Region

#Region "Drarovik functional interface variables"

    Private mForms As FormLauncher
    Private mXml As XmlQueries

#End Region



    ''' <summary>
    ''' Creates a new instance of the Drarovik Environment object
    ''' </summary>
    Public Sub New()
        'This is a horrible form of dependency injection
        'and the sooner we find a better way around it the better
        mEnvironment = GlobalEnvironment.mobjEnvironment

        ' These are late-bound calls through Object, so a missing member fails at run time rather
        ' than at compile time.
        mUserId = mEnvironment.HREnvironment.UserCode
        mCompanyId = mEnvironment.HREnvironment.CompanyCode


        mOrgName = gGetParameter(String.Empty, "JSE", "ORG_NAME", "", "")

        ' Single quotes are doubled so a company code such as O'Neil stays inside the SQL literal.
        Dim sql As String = "SELECT DESCRIPTION FROM ADMCOMP WHERE VARIATION_ID = '" & Replace(mCompanyId, "'", "''") & "'"

        mCompanyName = gfncGetDataItemFromSQL(sql, "", "")

        mSystemResourcesPath = DotNetFunctions.gfncGetAppSystemResourcesPath()
        ' The module icons (module-icon.*) are kept among the system resources.
        mModuleIconFilePath = mSystemResourcesPath


        ' Me is handed over before the constructor finishes, so the fields assigned below are
        ' still unset at this point.
        mForms = New FormLauncher(Me, mEnvironment)
        mXml = New XmlQueries(mEnvironment)


        ' The employee limit comes from the licence, not from stored parameters.
        mMaxAllowedEmployees = GarraRia.HRCryptoFunctions.SEK.MaxEmployees

        ' The licence values are written back to the ADM parameters every time an environment is
        ' created, overwriting whatever was stored there.
        gSetParameter("UK", "ADM", "ORG_MAX", mMaxAllowedEmployees)

        ' The prohibition flag is stored as the text "YES" or "NO", not as a boolean.
        If GarraRia.HRCryptoFunctions.SEK.OrgProhibit Then
            gSetParameter("UK", "ADM", "ORG_PROHIB", "YES")
        Else
            gSetParameter("UK", "ADM", "ORG_PROHIB", "NO")
        End If

        mEmployeePhotosPath = gGetParameter(String.Empty, "PNL", "PHOTOLOC", "", "")

        LoadModuleList()

    End Sub

    Private Sub LoadModuleList()
        ' Only the modules the licence allows are loaded. ModuleList is empty of anything else.
        mModuleList = DrarovikModule.LoadModules(GarraRia.HRCryptoFunctions.SEK.AllowedModules)
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Gets the id of the current user.
    ''' </summary>
    Public ReadOnly Property UserId() As String
        Get
            Return mUserId
        End Get
    End Property

    ''' <summary>
    ''' Gets the id of the current company.
    ''' </summary>
    Public ReadOnly Property CompanyId() As String
        Get
            Return mCompanyId
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the Organisation
    ''' </summary>
    Public ReadOnly Property OrganisationName() As String
        Get
            Return mOrgName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the current company.
    ''' </summary>
    Public ReadOnly Property CompanyName() As String
        Get
            Return mCompanyName
        End Get
    End Property

    ''' <summary>
    ''' Gets the location of the system-resources
    ''' </summary>
    Public ReadOnly Property SystemResourcesPath() As String
        Get
            Return mSystemResourcesPath
        End Get
    End Property

    ''' <summary>
    ''' Gets the location of the module icons
    ''' </summary>
    Public ReadOnly Property ModuleIconFilePath() As String
        Get
            Return mModuleIconFilePath
        End Get
    End Property

    ''' <summary>
    ''' Gets the location of the Employee photos
    ''' </summary>
    Public ReadOnly Property EmployeePhotosPath() As String
        Get
            Return mEmployeePhotosPath
        End Get
    End Property

    Public ReadOnly Property MaxAllowedEmployees() As Integer
        Get
            Return mMaxAllowedEmployees
        End Get
    End Property

    Public ReadOnly Property ModuleList() As Dictionary(Of String, IDrarovikModule)
        Get
            Return mModuleList
        End Get
    End Property

    Public ReadOnly Property Xml() As XmlQueries
        Get
            Return mXml
        End Get
    End Property

    Public ReadOnly Property Forms() As FormLauncher
        Get
            Return mForms
        End Get
    End Property

#End Region

End Class
