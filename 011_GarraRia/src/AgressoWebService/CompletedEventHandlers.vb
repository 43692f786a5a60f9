' Completion delegates for the background calls of the proxy in QueryEngineService200606DotNet.vb.
Namespace AgressoWebService

    ''' <summary>
    ''' Each delegate below is named after one call, GetFormatInfo here, and takes that call's own
    ''' CompletedEventArgs type. A handler therefore fits the completion event of that call only.
    ''' </summary>
    Public Delegate Sub GetFormatInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFormatInfoCompletedEventArgs)
    Public Delegate Sub GetTemplateResultOptionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplateResultOptionsCompletedEventArgs)
    Public Delegate Sub GetSearchCriteriaCompletedEventHandler(ByVal sender As Object, ByVal e As GetSearchCriteriaCompletedEventArgs)
    Public Delegate Sub GetTemplateListCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplateListCompletedEventArgs)
    Public Delegate Sub GetTemplateMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplateMetaDataCompletedEventArgs)
    Public Delegate Sub GetTemplatePropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplatePropertiesCompletedEventArgs)
    ''' <summary>
    ''' The DataSet and XML forms of the template result have separate delegates because their event
    ''' argument types differ.
    ''' </summary>
    Public Delegate Sub GetTemplateResultAsDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplateResultAsDataSetCompletedEventArgs)
    Public Delegate Sub GetTemplateResultAsXMLCompletedEventHandler(ByVal sender As Object, ByVal e As GetTemplateResultAsXMLCompletedEventArgs)
    Public Delegate Sub AboutCompletedEventHandler(ByVal sender As Object, ByVal e As AboutCompletedEventArgs)

End Namespace
