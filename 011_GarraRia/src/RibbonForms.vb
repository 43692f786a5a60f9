''' <summary>
''' The forms shown in the desktop's Form ribbon tab, last opened on top. The desktop sets its
''' ribbon from the top entry whenever one is pushed or popped.
''' </summary>
Public NotInheritable Class RibbonForms

    Public Class queuedForm
        Public Form As Object
        Public formMode As String
        Public formOptions As DotNetFunctions.MaintenanceFormButtons
    End Class

    Private Shared ReadOnly forms As New Stack(Of queuedForm)

    Public Shared Event FormAddedEvent(formMode As String, formOptions As DotNetFunctions.MaintenanceFormButtons)
    Public Shared Event FormRemovedEvent()

    Private Sub New()
    End Sub

    Public Shared Sub Push(form As Object, formMode As String, formOptions As DotNetFunctions.MaintenanceFormButtons)
        forms.Push(New queuedForm With {.Form = form, .formMode = formMode, .formOptions = formOptions})
        RaiseEvent FormAddedEvent(formMode, formOptions)
    End Sub

    ''' <summary>Takes the top entry off, or Nothing when there is none.</summary>
    Public Shared Function Pop() As queuedForm
        If forms.Count = 0 Then Return Nothing
        Dim top As queuedForm = forms.Pop()
        RaiseEvent FormRemovedEvent()
        Return top
    End Function

    ''' <summary>The top entry, or Nothing when there is none.</summary>
    Public Shared Function Peek() As queuedForm
        If forms.Count = 0 Then Return Nothing
        Return forms.Peek()
    End Function

End Class
