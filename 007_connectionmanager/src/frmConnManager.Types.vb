Imports System.Xml.XPath

Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdTestQLS As Button

    ''' <summary>
    ''' As a value type, a module read from a collection is a copy, so changing its fields leaves
    ''' the stored entry unchanged. Unset fields default to Nothing, 0 and False, so a new module
    ''' starts disabled.
    ''' </summary>
    Private Structure JSModule
        Dim ID As String
        Dim Name As String
        Dim FilePath As String
        Dim IconPath As String
        Dim IconPathSelected As String
        Dim WebServiceURL As String
        Dim AssemblyPath As String
        Dim ModulePath As String
        Dim Order As Integer
        Dim SEKPosition As Integer
        Dim AltFormLoad As String
        Dim Enabled As Boolean
        Dim GroupsInLeftColumn As String   'comma separated list of groups that should be forced into left side before groups in the right
    End Structure

    ''' <summary>
    ''' The values are explicit and not contiguous, and none is 0, so an unassigned variable of this
    ''' type matches no member.
    ''' </summary>
    Private Enum ScbShortcutType
        LocalFile = 1
        MenuFolder = 4
        WebAddress = 5

    End Enum

End Class
