' Stand-in for the VB6 COM environment object JSEnvironment.objEnvironment, which the program
' creates with CreateObject and holds in GarraRia.GlobalEnvironment.mobjEnvironment: the session's
' connections, user, company and images, and its HR environment (settings file, global variables,
' data vault). Only the members the callers reach late-bound.
' (Namespace JSEnvironmentObject: the name JSEnvironment is an Imports alias in SelvoZa; the ProgId
' and the assembly keep the COM name.)
Imports System.Runtime.InteropServices
Imports System.Xml

Namespace JSEnvironmentObject

    <ComVisible(True), ProgId("JSEnvironment.objEnvironment")>
    Public Class objEnvironment

        Private mstrConnection As String = String.Empty
        Private mstrConnectionDYNAMICS As String = String.Empty
        Private mstrConnectionQLS As String = String.Empty
        Private mstrConnectionTWO As String = String.Empty
        Private mstrDatabaseType As String = String.Empty

        Public ReadOnly Property HREnvironment As New HREnvironment(Me)
        Public Property CompanyCode As String = String.Empty
        Public Property UserCode As String = String.Empty
        Public Property ValidEnvironment As Boolean
        Public Property SystemDate As Date = Date.Today
        Public Property ENVIRONMENT As String = String.Empty
        ''' <summary>Path of the application's module image; AppImage sets the image in use.</summary>
        Public Property AppGPImage As String = String.Empty
        Public Property AppImageFile As String = String.Empty

        ' Each connection is set by a call with the string and True, and read by a call without.
        Public Function ConnectionString(Optional ByVal strConnection As String = Nothing, Optional ByVal bolSet As Boolean = False) As String
            If bolSet Then mstrConnection = strConnection
            Return mstrConnection
        End Function

        Public Function ConnectionDYNAMICS(Optional ByVal strConnection As String = Nothing, Optional ByVal bolSet As Boolean = False) As String
            If bolSet Then mstrConnectionDYNAMICS = strConnection
            Return mstrConnectionDYNAMICS
        End Function

        Public Function ConnectionQLS(Optional ByVal strConnection As String = Nothing, Optional ByVal bolSet As Boolean = False) As String
            If bolSet Then mstrConnectionQLS = strConnection
            Return mstrConnectionQLS
        End Function

        Public Function ConnectionTWO(Optional ByVal strConnection As String = Nothing, Optional ByVal bolSet As Boolean = False) As String
            If bolSet Then mstrConnectionTWO = strConnection
            Return mstrConnectionTWO
        End Function

        Public Function DatabaseType(Optional ByVal strDbType As String = Nothing) As String
            If strDbType IsNot Nothing Then mstrDatabaseType = strDbType
            Return mstrDatabaseType
        End Function

        Public Sub AppImage(ByVal strImage As String)
            AppImageFile = strImage
        End Sub

    End Class

    Public Class HREnvironment

        Private ReadOnly mobjParent As objEnvironment
        Private ReadOnly mdicGlobals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private mxmlConfig As XmlDocument
        Private mxmlVault As XmlDocument

        Public Sub New(ByVal objParent As objEnvironment)
            mobjParent = objParent
        End Sub

        Public Property CompanyCode As String = String.Empty
        Public Property UserCode As String = String.Empty
        Public Property WORKGROUP As String = String.Empty
        Public Property EmployeeCode As String = String.Empty
        Public Property DBType As String = String.Empty
        Public Property DBDataSource As String = String.Empty
        Public Property DBUser As String = String.Empty
        Public Property DBPassword As String = String.Empty
        Public Property DBProvider As String = String.Empty
        ''' <summary>The user whose data access is in force (InitialiseDataAccess).</summary>
        Public Property DataAccessUser As String = String.Empty
        ''' <summary>Companies the user may work in, and the modules of the current company.</summary>
        Public ReadOnly Property Companies As New List(Of String)
        Public ReadOnly Property Modules As New List(Of String)
        Public ReadOnly Property Captions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Session-wide values shared by the parts; blank when not set.</summary>
        Public Property GlobalVariable(ByVal strName As String) As String
            Get
                Dim strValue As String = Nothing
                Return If(mdicGlobals.TryGetValue(strName, strValue), strValue, String.Empty)
            End Get
            Set(ByVal value As String)
                mdicGlobals(strName) = If(value, String.Empty)
            End Set
        End Property

        ''' <summary>Loads the settings file (e.g. config.xml) from the system Resources folder.</summary>
        Public Sub SetConfigFile(ByVal strFile As String)
            mxmlConfig = New XmlDocument
            mxmlConfig.Load(fncResource(strFile))
        End Sub

        ''' <summary>A setting of the settings file: the text of the root's child of that name.</summary>
        Public Function Config(ByVal strKey As String) As String
            If mxmlConfig Is Nothing Then Return String.Empty
            Dim xmlNode As XmlNode = mxmlConfig.DocumentElement.SelectSingleNode(strKey)
            Return If(xmlNode Is Nothing, String.Empty, xmlNode.InnerText.Trim)
        End Function

        ''' <summary>The data vault loaded by InitialiseDataVault (Nothing before).</summary>
        Public ReadOnly Property DataVault As XmlDocument
            Get
                Return mxmlVault
            End Get
        End Property

        Public Sub InitialiseDataVault(ByVal strFile As String)
            mxmlVault = New XmlDocument
            mxmlVault.Load(strFile)
        End Sub

        ''' <summary>The Version of the loaded data vault; a vault naming none is the earliest.</summary>
        Public ReadOnly Property DataVaultVersion As String
            Get
                Dim strVersion As String = If(mxmlVault Is Nothing, String.Empty, mxmlVault.DocumentElement.GetAttribute("Version"))
                Return If(strVersion = String.Empty, "0.0.1", strVersion)
            End Get
        End Property

        ''' <summary>The entities of the data vault as "name=name" items separated by ";" (as gfncCreateArray reads them).</summary>
        Public Function EntitiyList(ByVal strKind As String) As String
            If mxmlVault Is Nothing Then Return String.Empty
            Dim lstNames As New List(Of String)
            For Each xmlEntity As XmlElement In mxmlVault.SelectNodes("//Entity")
                lstNames.Add(xmlEntity.GetAttribute("Name") & "=" & xmlEntity.GetAttribute("Name"))
            Next
            Return String.Join(";", lstNames)
        End Function

        ''' <summary>The captions of the settings (ADMCNTRL PARAM_ID and its PARAM_LABEL).</summary>
        Public Sub InitialiseCaptions()
            Captions.Clear()
            For Each arrRow As Object() In fncRows("SELECT PARAM_ID, PARAM_LABEL FROM ADMCNTRL")
                Captions(CStr(arrRow(0)).Trim) = CStr(arrRow(1)).Trim
            Next
        End Sub

        Public Sub InitialiseDataAccess(Optional ByVal strUser As String = "")
            DataAccessUser = If(strUser = String.Empty, UserCode, strUser)
        End Sub

        ''' <summary>The companies the user has access to (ADMUCOMP).</summary>
        Public Sub InitialiseCompanies()
            Companies.Clear()
            For Each arrRow As Object() In fncRows("SELECT VARIATION_ID FROM ADMUCOMP WHERE USER_ID = ?", UserCode)
                Companies.Add(CStr(arrRow(0)).Trim)
            Next
        End Sub

        ''' <summary>The modules of the current company (ADMCNTRL MODULE_ID of its parameters).</summary>
        Public Sub InitialiseModulus()
            Modules.Clear()
            For Each arrRow As Object() In fncRows("SELECT DISTINCT MODULE_ID FROM ADMCNTRL WHERE VARIATION_ID = ?", CompanyCode)
                Modules.Add(CStr(arrRow(0)).Trim)
            Next
        End Sub

        Public Function fncDatabaseExists(ByVal strName As String) As Boolean
            Return fncRows("SELECT SCHEMA_NAME FROM INFORMATION_SCHEMA.SCHEMATA WHERE SCHEMA_NAME = ?", strName).Count > 0
        End Function

        Private Function fncRows(ByVal strSQL As String, ParamArray arrValues() As Object) As List(Of Object())
            Dim lstRows As New List(Of Object())
            Dim cnData As New ADODB.Connection
            cnData.Open(mobjParent.ConnectionString)
            Try
                Dim cmdData As New ADODB.Command With {.ActiveConnection = cnData, .CommandText = strSQL}
                For Each objValue As Object In arrValues
                    cmdData.Parameters.Append(cmdData.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, objValue))
                Next
                Dim rsData As ADODB.Recordset = cmdData.Execute()
                Do While Not rsData.EOF
                    Dim arrRow(rsData.Fields.Count - 1) As Object
                    For intField As Integer = 0 To arrRow.Length - 1
                        arrRow(intField) = If(IsDBNull(rsData.Fields(intField).Value), String.Empty, rsData.Fields(intField).Value)
                    Next
                    lstRows.Add(arrRow)
                    rsData.MoveNext()
                Loop
            Finally
                cnData.Close()
            End Try
            Return lstRows
        End Function

        Private Shared Function fncResource(ByVal strFile As String) As String
            If IO.Path.IsPathRooted(strFile) Then Return strFile
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", strFile)
        End Function

    End Class

End Namespace
