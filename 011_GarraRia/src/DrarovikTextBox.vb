''' <summary>
''' Extends a text box with four settings: a style, an upper-case flag, a number of decimal places
''' and a flag that allows negatives. Every keypress is filtered through HRFieldFunctions according
''' to these settings. Setting the style also sets the alignment: right for Numeric, centred for
''' DateType and left for every other style.
''' </summary>
Public Class DrarovikTextBox
    Private _DrarovikTextBoxState As HRGlobalVariables.DrarovikTextBoxState = HRGlobalVariables.DrarovikTextBoxState.Alpha
    Private _DrarovikTextBoxCase As Boolean = False
    Private _DrarovikMaxLength As Long = 0
    Private _DrarovikIsReadOnly As Boolean = False
    Private _DrarovikNegatives As Boolean = True
    Private _DrarovikDecimals As Integer = 0

    <ComponentModel.Browsable(True),
      ComponentModel.Description("TextBox Style")>
    Public Property TextBoxState() As HRGlobalVariables.DrarovikTextBoxState
        Get
            Return _DrarovikTextBoxState
        End Get
        Set(value As HRGlobalVariables.DrarovikTextBoxState)
            _DrarovikTextBoxState = value

            If _DrarovikTextBoxState = HRGlobalVariables.DrarovikTextBoxState.Numeric Then
                Me.TextAlign = HorizontalAlignment.Right
            ElseIf _DrarovikTextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType Then
                Me.TextAlign = HorizontalAlignment.Center
            Else
                Me.TextAlign = HorizontalAlignment.Left
            End If
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Description("Text Case")>
    Public Property UpperCase() As Boolean
        Get
            Return _DrarovikTextBoxCase
        End Get
        Set(value As Boolean)
            _DrarovikTextBoxCase = value
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Description("Decimal Places")>
    Public Property Decimals() As Integer
        Get
            Return _DrarovikDecimals
        End Get
        Set(value As Integer)
            _DrarovikDecimals = value
        End Set
    End Property


    <ComponentModel.Browsable(True),
    ComponentModel.Description("Allow Negatives")>
    Public Property Negatives() As Boolean
        Get
            Return _DrarovikNegatives
        End Get
        Set(value As Boolean)
            _DrarovikNegatives = value
        End Set
    End Property

    Private Sub DrarovikTextBox_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        ' Selecting all on focus lets typing replace the whole value instead of adding to it.
        Me.SelectAll()
    End Sub

    Private Sub DrarovikTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim iKeyAsc As Short

        If TextBoxState <> HRGlobalVariables.DrarovikTextBoxState.Numeric AndAlso TextBoxState <> HRGlobalVariables.DrarovikTextBoxState.DateType Then
            ' The filter returns the key code to use, and a return of 0 counts as a rejected key
            ' further down.
            iKeyAsc = HRFieldFunctions.gfncAlphaNumeric(e.KeyChar.ToString(),
                UpperCase, "", True, True)
            ' Writing the returned code back into KeyChar means the character that reaches the box
            ' is the one the filter returned, which may differ from the key that was pressed.
            e.KeyChar = Chr(iKeyAsc)

        Else
            ' Numeric and DateType boxes go through the numeric filter with the Decimals and
            ' Negatives settings; every other state takes text as an Alpha box does.
            iKeyAsc = Asc(e.KeyChar)
            iKeyAsc = HRFieldFunctions.gfncNumeric(iKeyAsc, Decimals, Negatives, Me, "")
            e.KeyChar = Chr(iKeyAsc)

        End If

        ' When either filter returns 0, KeyChar is already Chr(0), and marking the event handled
        ' keeps that key out of the text entirely.
        If iKeyAsc = 0 Then e.Handled = True
    End Sub
End Class
