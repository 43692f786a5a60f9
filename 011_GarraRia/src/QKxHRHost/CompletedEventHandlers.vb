' Completion delegates for the background calls of the proxy in Reference.vb.
Namespace QKxHRHost

    Public Delegate Sub HRRequestCompletedEventHandler(ByVal sender As Object, ByVal e As HRRequestCompletedEventArgs)

End Namespace
