Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Reaches the forms' own members and answers the dialogs they open.</summary>
Public Module Ui

    ''' <summary>Captions of the dialogs answered since the last Answer call.</summary>
    Public Captions As New List(Of String)
    Private mSteps As Queue(Of Action(Of Form))
    Private mHandled As New List(Of Form)
    Private mTimer As Timer

    ''' <summary>A control or field of a form that only its own assembly may reach.</summary>
    Public Function Member(ByVal obj As Object, ByVal strName As String) As Object
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim prop As PropertyInfo = obj.GetType().GetProperty(strName, flags)
        If prop IsNot Nothing Then Return prop.GetValue(obj)
        Return obj.GetType().GetField(strName, flags).GetValue(obj)
    End Function

    ''' <summary>Calls a private method (a click handler is given Nothing as its event).</summary>
    Public Function Invoke(ByVal obj As Object, ByVal strName As String, ParamArray arrArgs() As Object) As Object
        Return obj.GetType().GetMethod(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, arrArgs)
    End Function

    ''' <summary>
    ''' Each modal dialog that opens from now on is handed to the next step (once the dialog is
    ''' up); when the steps run out, a dialog is answered OK. Captions are noted.
    ''' </summary>
    Public Sub Answer(ParamArray arrSteps() As Action(Of Form))
        Captions.Clear()
        mHandled.Clear()
        mSteps = New Queue(Of Action(Of Form))(arrSteps)
        If mTimer IsNot Nothing Then mTimer.Dispose()
        mTimer = New Timer With {.Interval = 200}
        AddHandler mTimer.Tick, AddressOf Tick
        mTimer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If frm Is Nothing OrElse mHandled.Contains(frm) Then Exit Sub
        mHandled.Add(frm)
        Captions.Add(frm.Text)
        Dim stepAct As Action(Of Form) = If(mSteps.Count > 0, mSteps.Dequeue(), Sub(f) f.DialogResult = DialogResult.OK)
        frm.BeginInvoke(stepAct, frm)
    End Sub

    ''' <summary>A step that clicks a button of the dialog.</summary>
    Public Function Click(ByVal strButton As String) As Action(Of Form)
        Return Sub(f) CType(f.Controls.Find(strButton, True)(0), Button).PerformClick()
    End Function

    ''' <summary>A left click at (x, y) on the control (by default its middle), sent to it as the mouse sends it.</summary>
    Public Sub ClickOn(ByVal ctl As Control, Optional ByVal x As Integer = -1, Optional ByVal y As Integer = -1)
        Dim at As New IntPtr(If(y < 0, ctl.Height \ 2, y) << 16 Or If(x < 0, ctl.Width \ 2, x))
        Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H201, New IntPtr(1), at))
        Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H202, IntPtr.Zero, at))
        Application.DoEvents()
    End Sub

    ''' <summary>Each key typed into the control as the keyboard sends it: key down, the character, key up (vbTab, vbCr, ChrW(27) are Tab, Enter, Escape).</summary>
    Public Sub TypeKeys(ByVal ctl As Control, ByVal strText As String)
        For Each c As Char In strText
            Dim key As New IntPtr(AscW(Char.ToUpper(c)))
            Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H100, key, IntPtr.Zero))
            Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero))
            Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H101, key, IntPtr.Zero))
        Next
        Application.DoEvents()
    End Sub

    Public Function Data(ByVal strSQL As String) As String
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
    End Function

End Module
