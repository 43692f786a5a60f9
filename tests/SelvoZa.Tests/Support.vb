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

    Public Function Data(ByVal strSQL As String) As String
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
    End Function

End Module
