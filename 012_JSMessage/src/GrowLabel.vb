''' <summary>
''' A label that wraps its text at its width and grows in height to fit it, up to MaximumSize.
''' </summary>
Public Class GrowLabel
    Inherits Label

    Public Sub New()
        AutoSize = False
    End Sub

    Public Sub forceresize()
        Dim fit As Size = TextRenderer.MeasureText(Text, Font, New Size(Width, Integer.MaxValue), TextFormatFlags.WordBreak)
        Height = If(MaximumSize.Height > 0, Math.Min(fit.Height, MaximumSize.Height), fit.Height)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        forceresize()
    End Sub

End Class
