Option Strict Off
Option Explicit On

''' <summary>
''' A code entry box with its description beside it. The code is looked up in the XRef table
''' (CODE_ID/DESCRIPTION, or the employee's known-as name for PNLEMPMST) when the value
''' changes; ValueChanged tells the old and new code.
''' </summary>
Public Class DrarovikXref
    Inherits UserControl

    Public WithEvents txtCode As New DrarovikTextBox
    Public ReadOnly hrxDESCRIPTION As New Label
    ''' <summary>
    ''' The trimmed code last checked by subCheckValue; ValueChanged is raised only when the trimmed
    ''' code differs from it, and the event's old value comes from here.
    ''' </summary>
    Private mstrLastValue As String = String.Empty

    Public Event ValueChanged(sender As Object, e As ValueChangedEventArgs)

    ''' <summary>
    ''' XRef, or else Entity with Field, picks the lookup table in fncTable.
    ''' </summary>
    Public Property XRef As String
    Public Property XRefString As String
    Public Property Where As String
    Public Property Mode As String
    Public Property Field As String
    Public Property Entity As String
    Public Property IgnoreLeavers As Boolean
    Public Property Mandatory As Boolean

    Public Sub New()
        txtCode.Width = 90
        txtCode.Dock = DockStyle.Left
        hrxDESCRIPTION.Dock = DockStyle.Fill
        hrxDESCRIPTION.AutoEllipsis = True
        hrxDESCRIPTION.TextAlign = ContentAlignment.MiddleLeft
        Controls.Add(hrxDESCRIPTION)
        ' The Fill label is added before the Left box, so docking places the box first and the
        ' label takes the width left over; in the other order the label would fill the whole
        ' control first.
        Controls.Add(txtCode)
        Height = txtCode.Height
    End Sub

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return txtCode.Text
        End Get
        Set(value As String)
            txtCode.Text = value
            ' Setting Text in code runs the same check as leaving the box, so the description and
            ' ValueChanged follow a value set by a program too.
            subCheckValue()
        End Set
    End Property

    ''' <summary>
    ''' This and the properties below read and write txtCode directly; the control keeps no copy of
    ''' them.
    ''' </summary>
    Public Property TextBoxState As HRGlobalVariables.DrarovikTextBoxState
        Get
            Return txtCode.TextBoxState
        End Get
        Set(value As HRGlobalVariables.DrarovikTextBoxState)
            txtCode.TextBoxState = value
        End Set
    End Property

    Public Property UpperCase As Boolean
        Get
            Return txtCode.UpperCase
        End Get
        Set(value As Boolean)
            txtCode.UpperCase = value
        End Set
    End Property

    Public Property Decimals As Integer
        Get
            Return txtCode.Decimals
        End Get
        Set(value As Integer)
            txtCode.Decimals = value
        End Set
    End Property

    Public Property Negatives As Boolean
        Get
            Return txtCode.Negatives
        End Get
        Set(value As Boolean)
            txtCode.Negatives = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return txtCode.MaxLength
        End Get
        Set(value As Integer)
            txtCode.MaxLength = value
        End Set
    End Property

    Public Property [ReadOnly] As Boolean
        Get
            Return txtCode.ReadOnly
        End Get
        Set(value As Boolean)
            txtCode.ReadOnly = value
        End Set
    End Property

    Public Property BorderStyle As BorderStyle
        Get
            Return txtCode.BorderStyle
        End Get
        Set(value As BorderStyle)
            txtCode.BorderStyle = value
        End Set
    End Property

    ''' <summary>The table the code belongs to: XRef, else the lookup table of Entity.Field.</summary>
    Private Function fncTable() As String
        ' Upper-cased so the PNLEMPMST test in subCheckValue matches whatever case XRef was given
        ' in.
        If Trim(XRef) <> String.Empty Then Return UCase(Trim(XRef))
        If Trim(Entity) <> String.Empty AndAlso Trim(Field) <> String.Empty Then Return UCase(Trim(gfncGetFKTable(Entity, Field)))
        ' With neither set there is no table, so no description is looked up.
        Return String.Empty
    End Function

    ''' <summary>Shows the description of the code and raises ValueChanged when the code changed.</summary>
    Private Sub subCheckValue()
        Dim strValue As String = Trim(txtCode.Text)
        ' Compared after trimming, so leaving the box unchanged, or only adding spaces, does
        ' nothing.
        If strValue = mstrLastValue Then Exit Sub
        Dim strDescription As String = String.Empty
        Dim strTable As String = fncTable()
        ' The description stays blank for an empty code, when there is no table, or in the
        ' designer, where no lookup runs.
        If strValue <> String.Empty AndAlso strTable <> String.Empty AndAlso Not DesignMode Then
            If strTable = "PNLEMPMST" Then
                strDescription = KNOWNAS(strValue)
            Else
                ' The return value is not used; the description shown is whatever strDescription
                ' holds after the call.
                gfncCodeExists(strTable, strValue, strDescription)
            End If
        End If
        hrxDESCRIPTION.Text = strDescription
        Dim strOldValue As String = mstrLastValue
        ' mstrLastValue is moved on before the event is raised, so a handler that sets Text to the
        ' same code stops at the equality test instead of raising the event again.
        mstrLastValue = strValue
        RaiseEvent ValueChanged(Me, New ValueChangedEventArgs(strOldValue, strValue))
    End Sub

    Private Sub txtCode_Leave(sender As Object, e As EventArgs) Handles txtCode.Leave
        subCheckValue()
    End Sub

    ''' <summary>
    ''' The box's key and focus events are passed on as this control's own, so handlers attached to
    ''' the DrarovikXref see them.
    ''' </summary>
    Private Sub txtCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCode.KeyPress
        OnKeyPress(e)
    End Sub

    Private Sub txtCode_GotFocus(sender As Object, e As EventArgs) Handles txtCode.GotFocus
        OnGotFocus(e)
    End Sub

    Private Sub txtCode_LostFocus(sender As Object, e As EventArgs) Handles txtCode.LostFocus
        OnLostFocus(e)
    End Sub

End Class
