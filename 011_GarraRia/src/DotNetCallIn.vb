''' <summary>
''' Runs a request passed as one argument string. It first checks the environment, then picks a
''' handler from the REQUEST argument and runs it through a DotNetCallInRequest.
''' EstablishEnvironment must succeed before anything is dispatched, and only the two listed actions
''' are handled.
''' </summary>
Public Module DotNetCallIn

	Public Function Request(ByVal args As String) As Boolean
		Dim dotNetCallIn As New DotNetCallInRequest
		Dim action As String = gfncGetArgument(args, "REQUEST")

		If Not EstablishEnvironment(args) Then
			Request = False
		Else
			' The action is matched without regard to case. Unknown actions return False, and
			' known ones return True once the handler has run, whatever its Result.
			Select Case action.ToUpper
				Case "SYNC_HOLIDAY_BALANCE"
					dotNetCallIn.SetRequest(New SyncHolidayBalanceDataHandler(), args)
					dotNetCallIn.ProcessRequest()
				Case "EXECUTE_DATABASE_UPDATES"
					dotNetCallIn.SetRequest(New ExecuteDatabaseUpdatesHandler(), args)
					dotNetCallIn.ProcessRequest()
				Case Else
					Return False
			End Select

			Return True
		End If
	End Function

	Private Function EstablishEnvironment(ByVal args As String) As Boolean
		Dim variationId As String = gfncGetArgument(args, "VARIATION_ID")
		Dim userId As String = gfncGetArgument(args, "USER_ID")
		Dim strConfigFile As String = gfncGetArgument(args, "CONFIG_PATH")

		If variationId = "" Or userId = "" Or strConfigFile = "" Then
			Return False
		Else
			' A non-empty ERROR argument also counts as failure. The arguments are then written to
			' a file named with today's date.
			If Not gfncConnection(args) Or Not gfncGetArgument(args, "ERROR") = "" Then
				gsubOutputToDisk("C:\Temp\DotNetCallIn-" & Date.Today.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & ".txt", _
								 "Could not establish database connection. Aborting. Params:- " & args, False)
				Return False
			End If

			Return True
		End If
	End Function

End Module
