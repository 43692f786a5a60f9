' Completion delegates for the background calls of the proxy in Reference.vb.
Namespace com.eteach.eteachapi

    ''' <summary>
    ''' Every delegate here has the same shape: the object that raised the event and an argument
    ''' object named after the same operation. A handler attached to one of these completion events
    ''' must take exactly sender As Object and e of that one args type.
    ''' </summary>
    Public Delegate Sub SubmitJobsCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitJobsCompletedEventArgs)
    Public Delegate Sub GetManagedEmployersListCompletedEventHandler(ByVal sender As Object, ByVal e As GetManagedEmployersListCompletedEventArgs)
    ''' <summary>
    ''' Each list lookup has its own delegate and args type, so a handler written for one list
    ''' cannot be attached to another list's completion event.
    ''' </summary>
    Public Delegate Sub GetRoleListCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleListCompletedEventArgs)
    Public Delegate Sub GetSubjectListCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubjectListCompletedEventArgs)
    Public Delegate Sub GetApplicationFormListCompletedEventHandler(ByVal sender As Object, ByVal e As GetApplicationFormListCompletedEventArgs)
    Public Delegate Sub GetFacultyListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFacultyListCompletedEventArgs)
    Public Delegate Sub GetPhaseListCompletedEventHandler(ByVal sender As Object, ByVal e As GetPhaseListCompletedEventArgs)
    Public Delegate Sub GetCountyListCompletedEventHandler(ByVal sender As Object, ByVal e As GetCountyListCompletedEventArgs)
    Public Delegate Sub GetLEAListCompletedEventHandler(ByVal sender As Object, ByVal e As GetLEAListCompletedEventArgs)
    Public Delegate Sub GetCountryListCompletedEventHandler(ByVal sender As Object, ByVal e As GetCountryListCompletedEventArgs)
    ''' <summary>
    ''' As a Sub delegate this returns nothing, so whatever the call produced reaches the handler
    ''' only through e.
    ''' </summary>
    Public Delegate Sub GetAllListsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllListsCompletedEventArgs)
    Public Delegate Sub GetJobDocumentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobDocumentsCompletedEventArgs)
    ''' <summary>
    ''' A Delegate Sub in VB is multicast. Several handlers can be added to one completion event,
    ''' and they run in the order they were added.
    ''' </summary>
    Public Delegate Sub UploadJobDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As UploadJobDocumentCompletedEventArgs)
    Public Delegate Sub DeleteJobDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobDocumentCompletedEventArgs)
    Public Delegate Sub CompleteJobCompletedEventHandler(ByVal sender As Object, ByVal e As CompleteJobCompletedEventArgs)
    Public Delegate Sub ArchiveJobCompletedEventHandler(ByVal sender As Object, ByVal e As ArchiveJobCompletedEventArgs)
    Public Delegate Sub GetApplicationDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetApplicationDetailCompletedEventArgs)
    Public Delegate Sub GetVacancyCompletedEventHandler(ByVal sender As Object, ByVal e As GetVacancyCompletedEventArgs)
    Public Delegate Sub GetVacancyDocumentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetVacancyDocumentsCompletedEventArgs)
    Public Delegate Sub BrowseAllJobsCompletedEventHandler(ByVal sender As Object, ByVal e As BrowseAllJobsCompletedEventArgs)
    ''' <summary>
    ''' Filtered browsing has its own delegate and args type, separate from
    ''' BrowseAllJobsCompletedEventHandler, so the two results are never confused.
    ''' </summary>
    Public Delegate Sub BrowseJobsFilterCompletedEventHandler(ByVal sender As Object, ByVal e As BrowseJobsFilterCompletedEventArgs)

End Namespace
