' Reads a named manifest resource from an assembly as text; the one-argument overload passes the
' executing assembly to the two-argument one.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Reflection

Module EmbeddedResources

    Public Function GetEmbeddedResource(ByVal name As String) As String
        Return GetEmbeddedResource(Assembly.GetExecutingAssembly(), name)
    End Function

    Public Function GetEmbeddedResource(ByVal assembly As Assembly, ByVal name As String) As String
        Dim resource As String = ""

        Using s As Stream = assembly.GetManifestResourceStream(name)
            ' A name with no matching resource gives a null stream, so the function returns an
            ' empty string instead of throwing.
            If (Not s Is Nothing) Then
                Using r As StreamReader = New StreamReader(s)
                    resource = r.ReadToEnd()
                    r.Close()
                End Using
                s.Close()
            Else
                Return String.Empty
            End If
        End Using

        Return resource
    End Function

End Module
