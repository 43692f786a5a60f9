' Stand-in for the Infragistics.Win.UltraWinEditors assembly: UltraColorPicker on a read-only
' TextBox that shows the colour and opens a colour dialog when clicked.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinEditors

    Public Class UltraColorPicker
        Inherits TextBox
        Implements ISupportInitialize

        Private mColor As Color = Color.Empty

        Public Sub New()
            Me.ReadOnly = True
            Cursor = Cursors.Hand
        End Sub

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(ByVal value As Color)
                mColor = value
                BackColor = If(value.IsEmpty OrElse value.A < 255, SystemColors.Window, value)
                ForeColor = If(value.GetBrightness() < 0.5 AndAlso Not value.IsEmpty, Color.White, Color.Black)
                Text = If(value.IsEmpty, "", If(value.IsNamedColor, value.Name, value.R & ", " & value.G & ", " & value.B))
            End Set
        End Property

        Public Property Value As Object
            Get
                Return Color
            End Get
            Set(ByVal value As Object)
                Color = If(TypeOf value Is Color, CType(value, Color), Color.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Clicking anywhere in this stub opens the standard Windows colour dialog, whereas the
        ''' real UltraColorPicker offers its colours from a drop-down button.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Using dlg As New ColorDialog With {.Color = mColor, .FullOpen = True}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then Color = dlg.Color
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
