''' <summary>
''' Builds a new dictionary on each call that maps integer result codes to messages: -1 for an
''' exception, 0 for success, and 1 for an ApplyForVacancy request with only an email address.
''' </summary>
Module ErrorCodes
    Public Function ExternalInterface() As Dictionary(Of Integer, String)
        Dim mlookupErrorDescriptions As New Dictionary(Of Integer, String)

        mlookupErrorDescriptions.Add(-1, "An exception occurred. Some possible causes are that an appropriate validator or algorithm were not found for the given request type")
        mlookupErrorDescriptions.Add(0, "Request successfully validated")
        mlookupErrorDescriptions.Add(1, "ApplyForVacancy request invalid. Potentially missing personal details data. Only email address (PNLCAND.E_MAIL) found")
        Return mlookupErrorDescriptions
    End Function
End Module
