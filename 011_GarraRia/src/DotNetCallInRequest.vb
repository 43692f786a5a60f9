''' <summary>
''' Stores a handler and its arguments for later use. SetRequest must come before ProcessRequest and
''' GetResult, because both call the stored handler.
''' </summary>
Public Class DotNetCallInRequest

	Private mRequestHandler As RequestHandler

	Private mArgs As String

	Public Sub SetRequest(ByVal requestHandler As RequestHandler, ByVal args As String)
		mRequestHandler = requestHandler
		mArgs = args
	End Sub

	Public Sub ProcessRequest()
		mRequestHandler.Request(mArgs)
	End Sub

	Public Function GetResult() As Boolean
		Return mRequestHandler.Result()
	End Function

End Class
