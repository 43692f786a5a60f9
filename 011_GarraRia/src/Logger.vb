' Wraps one shared log4net logger: the first Logger constructed names it, and names passed later
' are ignored. Each Log call reapplies XML configuration, copies user, type and method into the
' thread context, and writes the message at the entry's level, falling back to Info for unknown
' levels.
Imports log4net
Imports log4net.Config
Imports log4net.Appender
Imports log4net.Layout

Public Class Logger

	Private Shared _logger As ILog

	Public Sub New(ByVal name As String)

		' If no logger has been created yet
		If (_logger Is Nothing) Then
			_logger = LogManager.GetLogger(name)
		End If

	End Sub

	Public Sub Log(ByVal entry As LogEntry)

		XmlConfigurator.Configure()
		log4net.ThreadContext.Properties("user") = entry.user
		log4net.ThreadContext.Properties("type") = entry.type
		log4net.ThreadContext.Properties("method") = entry.method
		Select Case entry.level
			Case LogLevel.DEBUG
				_logger.Debug(entry.message)
			Case LogLevel.INFO
				_logger.Info(entry.message)
			Case LogLevel.WARN
				_logger.Warn(entry.message)
			Case LogLevel.ERROR
				_logger.Error(entry.message)
			Case LogLevel.FATAL
				_logger.Fatal(entry.message)
			Case Else
				_logger.Info(entry.message)
		End Select

	End Sub

End Class
