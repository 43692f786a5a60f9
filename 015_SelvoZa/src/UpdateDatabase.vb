' Builds an argument string asking for a deep sync of primary tables, with secondary-table and
' SQL-execution flags from INI settings and the current user, then passes it to GenerateTables on
' an object opened under "CREATE_DATABASE".
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables

Class UpdateDatabase

    Public Sub subUpdateDatabase()

        Dim objTrx As Object = Nothing
        Dim strMsg As String = String.Empty
        ' When gfncOpenClass returns False, no arguments are built and nothing runs.
        If gfncOpenClass("CREATE_DATABASE", objTrx) Then

            gsubAddArgument(strMsg, "DEEP_SYNCH", "Y")
            gsubAddArgument(strMsg, "PRIMARY", "Y")
            ' Only an INI value of exactly "N" turns this off; any other value sends "Y".
            If gfncINI("BUILD_SECONDARY_TABLES", False) = "N" Then
                gsubAddArgument(strMsg, "SECONDARY", "N")
            Else
                gsubAddArgument(strMsg, "SECONDARY", "Y")
            End If
            If gfncINI("EXECUTE_DB_SQL", False) = "N" Then
                gsubAddArgument(strMsg, "EXECUTE_DB_SQL", "N")
            Else
                gsubAddArgument(strMsg, "EXECUTE_DB_SQL", "Y")
            End If
            gsubAddArgument(strMsg, "USER_ID", USER_ID())

            objTrx.GenerateTables(strMsg)

            ' The COM reference is released only for COM objects, and only if GenerateTables
            ' returns without throwing.
            If Runtime.InteropServices.Marshal.IsComObject(objTrx) Then Runtime.InteropServices.Marshal _
                .FinalReleaseComObject(objTrx)

        End If

    End Sub


End Class
