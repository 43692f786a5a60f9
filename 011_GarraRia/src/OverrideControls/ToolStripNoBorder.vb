' Renders tool strips in the professional style, except that no border is drawn, because the
' border-painting override is left empty.
Namespace OverrideControls
Public Class ToolStripNoBorder
    Inherits ToolStripProfessionalRenderer
    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As ToolStripRenderEventArgs)
    End Sub
End Class
End Namespace
