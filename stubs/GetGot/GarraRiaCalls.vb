' Stand-in support shared by the job-board client stand-ins GetGot and eTeach (linked into eTeach):
' the running program's GarraRia, found at run time, and a vacancy's argument string as JSON.
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Friend Module GarraRiaCalls

    Friend Function GarraRiaMethod(moduleName As String, method As String) As MethodInfo
        Dim asm As Assembly = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(x) x.GetName().Name = "GarraRia")
        If asm Is Nothing Then asm = Assembly.Load("GarraRia")
        Return asm.GetType("GarraRia." & moduleName, True).GetMethod(method, BindingFlags.Public Or BindingFlags.Static)
    End Function

    ' Calls a public function of one of GarraRia's modules.
    Friend Function GarraRia(moduleName As String, method As String, ParamArray args() As Object) As Object
        Return GarraRiaMethod(moduleName, method).Invoke(Nothing, args)
    End Function

    ''' <summary>The "&lt;NAME&gt;value&lt;/NAME&gt;" tags of an argument string as a JSON object.</summary>
    Friend Function Fields(data As String) As JObject
        Dim job As New JObject()
        For Each m As Match In Regex.Matches(data, "<([A-Za-z0-9_]+)>(.*?)</\1>", RegexOptions.Singleline)
            job(m.Groups(1).Value) = m.Groups(2).Value
        Next
        Return job
    End Function

End Module
