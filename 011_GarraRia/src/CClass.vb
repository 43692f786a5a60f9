''' <summary>
''' User class codes compared with USER_TYPE(): the developer class follows the user types of
''' HRGlobalVariables.UserType.
''' </summary>
Public Class CClass
    Public Const csCLASS_DEVELOPER As Integer = 3
End Class
