' A plain data carrier for one log message and its context.
Imports log4net

Public Class LogEntry

	Public message As String
	Public level As LogLevel
	Public user As String
	Public type As String
	Public method As String

End Class
