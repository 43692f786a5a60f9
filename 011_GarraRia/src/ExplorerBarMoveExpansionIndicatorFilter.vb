''' <summary>
''' Moves the expansion button in each explorer bar group header to a fixed left offset, then places
''' the header text just after it, once the header has built its own child elements.
''' </summary>
Public Class ExplorerBarMoveExpansionIndicatorFilter
    Implements Infragistics.Win.IUIElementCreationFilter

    Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements
        If TypeOf parent Is Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroupHeaderUIElement Then
            ' Either lookup can return Nothing, which the checks below handle by leaving the
            ' header unchanged.
            Dim expansionButtonElement As Infragistics.Win.UltraWinExplorerBar.ExpansionButtonUIElement = CType(parent.GetDescendant(GetType(Infragistics.Win.UltraWinExplorerBar.ExpansionButtonUIElement)), Infragistics.Win.UltraWinExplorerBar.ExpansionButtonUIElement)
            Dim textElement As Infragistics.Win.EditorWithTextUIElement = CType(parent.GetDescendant(GetType(Infragistics.Win.EditorWithTextUIElement)), Infragistics.Win.EditorWithTextUIElement)

            If Not expansionButtonElement Is Nothing Then
                ' Only the X position changes, so the button keeps its vertical position and size.
                expansionButtonElement.Rect = New Rectangle(21, expansionButtonElement.Rect.Y, expansionButtonElement.Rect.Width, expansionButtonElement.Rect.Height)


                If Not textElement Is Nothing Then
                    ' The text starts right of the button, e.g. a 16-pixel button puts it at X 37,
                    ' while its width stays as built.
                    textElement.Rect = New Rectangle(expansionButtonElement.Rect.Width + 21, textElement.Rect.Y, textElement.Rect.Width, textElement.Rect.Height)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the default False, so the header still creates its children before
    ''' AfterCreateChildElements repositions them.
    ''' </summary>
    Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
    End Function
End Class
