''' <summary>
''' A label that wraps its text at its width and grows in height to fit it; a MaximumSize height
''' that would clip its last line (a font taller than designed, as Mono's stand-in for Tahoma) gives way.
''' </summary>
Public Class GrowLabel
    Inherits Label

    Public Sub New()
        AutoSize = False
    End Sub

    Public Sub forceresize()
        Dim fit As Size = TextRenderer.MeasureText(Text, Font, New Size(Width, Integer.MaxValue), TextFormatFlags.WordBreak)
        If MaximumSize.Height > 0 AndAlso MaximumSize.Height < fit.Height Then MaximumSize = New Size(MaximumSize.Width, fit.Height)
        Height = fit.Height
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        forceresize()
    End Sub

End Class
