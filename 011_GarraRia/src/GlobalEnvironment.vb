' Shared, process-wide state: the application path, a late-bound environment object, a query
' web-service client with its credentials and setup and login flags, parent window and toolbar
' references, and a form-load queue. CloseEnvironment releases the environment only when it is a
' COM object.
Imports System.Web.Services.Protocols

Public Module GlobalEnvironment
	Public appPath As String
	Public mobjEnvironment As Object

	Public mobjWebService As New AgressoWebService.QueryEngineService200606DotNet
	Public mobjWSCredentials As New AgressoWebService.WSCredentials
	Public mbolWebServiceLoggedIn As Boolean
	Public mstrWebRef As String
	Public mstrConfigFile As String

	Public mobjInputForTemplateResult As New AgressoWebService.InputForTemplateResult

	Public mobjParentWindow As Object
	Public mobjToolbar As Object

	Public mbolWebServiceSetup As Boolean = False
	Public marrFormLoad As New Queue

	Public Sub CloseEnvironment()
		' Only a COM environment has a reference to release.
		If System.Runtime.InteropServices.Marshal.IsComObject(mobjEnvironment) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(mobjEnvironment)
	End Sub

End Module
