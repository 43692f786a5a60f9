' Completion delegates and their event data for the background calls of the proxy in CallComObject.vb.
Namespace QLxHRHost

    ''' <summary>
    ''' Each delegate fixes the handler signature for one completed background call, so a handler
    ''' attached with AddHandler must take the matching event data type below and no other.
    ''' </summary>
    Public Delegate Sub HRRequestCompletedEventHandler(ByVal sender As Object, ByVal e As HRRequestCompletedEventArgs)
    Public Delegate Sub WriteFileToDiskCompletedEventHandler(ByVal sender As Object, ByVal e As WriteFileToDiskCompletedEventArgs)
    Public Delegate Sub ReadFileFromDiskCompletedEventHandler(ByVal sender As Object, ByVal e As ReadFileFromDiskCompletedEventArgs)

    ''' <summary>
    ''' Carries the outcome of a background HRRequest call: the raw results array plus the error,
    ''' cancel flag and caller state kept by the base class.
    ''' </summary>
    Public Class HRRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The call's return values in order; only element 0 is ever read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds the event data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property strXML() As String
            Get
                ' Throws the stored error (wrapped in a TargetInvocationException), or
                ' InvalidOperationException when the call was cancelled, so results is never read
                ' after a failed or cancelled call.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Public Class WriteFileToDiskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' The returned value is converted to Boolean by CType; a Nothing result reads as
                ' False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Public Class ReadFileFromDiskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing result passes through as Nothing, so callers should check for it
                ' before reading the bytes.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

End Namespace
