Public Class frmDrarovikMaint

    Public Delegate Sub gsubGridRefreshCallBack(ByVal strFormMode As String, ByVal bolDataChanged As Boolean)

    Private mFormChanged As Boolean
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Description("Gets or sets if any control contents have been modified.")>
    Public Property FormChanged() As Boolean
        Get
            Return mFormChanged
        End Get
        Set(Value As Boolean)
            mFormChanged = Value
        End Set
    End Property

    Private mMode As String
    Private mEntity As String
    Private mOverrideCancel As Boolean
    Private mKeyValue As String
    Private mgsubGridRefreshCallBack As gsubGridRefreshCallBack
    Private mControlValues As Dictionary(Of String, String)
    Private mbolFormLoaded As Boolean = False

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Description("Gets or sets the underlying form entity of the form.")>
    Public Property Entity As String
        Get
            Return mEntity
        End Get
        Set(Value As String)
            mEntity = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Description("Gets or sets the event to call when the form is saved/closed.")>
    Public Property GridCallBack As gsubGridRefreshCallBack
        Get
            Return mgsubGridRefreshCallBack
        End Get
        Set(Value As gsubGridRefreshCallBack)
            mgsubGridRefreshCallBack = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Description("Gets or sets the mode of the form")>
    Public Property Mode As String
        Get
            Return mMode
        End Get
        Set(Value As String)
            mMode = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Description("Gets or sets the key field value of the form")>
    Public Property KeyValue As String
        Get
            Return mKeyValue
        End Get
        Set(Value As String)
            mKeyValue = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Description("Gets or sets if the form closing event should be cancelled.")>
    Public Property OverrideCancel() As Boolean
        Get
            Return mOverrideCancel
        End Get
        Set(Value As Boolean)
            mOverrideCancel = Value
        End Set
    End Property


    Private udfGroups As EntityUDFs

    Public Overridable Sub GetArguments(ByVal args As String)
        ' Instantiate the UDF class
        udfGroups = New EntityUDFs(Entity, ControlGroups, Mode)

        ' Add the expander groups for UDFs
        udfGroups.CreateUDFGroups()

        ' Populate the UDFs
        udfGroups.PopulateUDFGroups(KeyValue)

        ' Only the first group is left open. Groups(0) needs at least one group to exist.
        ControlGroups.Groups.CollapseAll()
        ControlGroups.Groups(0).Expanded = True
    End Sub

    ''' <summary>
    ''' The mode and record key a launcher opens the form with (FormLauncher.LaunchDotNetForm, the
    ''' late-bound call with two or three values); the form reads them when it loads.
    ''' </summary>
    Public Sub GetArguments(ByVal strMode As String, ByVal strKeyValue As String, Optional ByVal strEntity As String = "")
        Mode = strMode
        KeyValue = strKeyValue
    End Sub

    Public Overridable Function ChildForm() As Form
        Throw New NotImplementedException("ChildForm must be overridden.")
    End Function

    ''' <summary>
    ''' Derived forms return True only when the record was stored. On False the form stays open and
    ''' the extra fields are not saved.
    ''' </summary>
    Public Overridable Function SaveRecord() As Boolean
        Throw New NotImplementedException("SaveRecord must be overridden.")
    End Function

    ''' <summary>
    ''' Only Save and Close are handled here. Any other button is ignored.
    ''' </summary>
    Public Overridable Sub Ribbon_ToolClick(eventType As GarraRia.DotNetFunctions.MaintenanceFormButtons)
        Select Case eventType
            Case DotNetFunctions.MaintenanceFormButtons.Save
                Me.Save()
            Case DotNetFunctions.MaintenanceFormButtons.Close
                Me.Cancel()
        End Select
    End Sub

    ''' <summary>
    ''' This is the baseline that HaveValuesChanged and the closing check compare against. Call it
    ''' after the child form holds its starting values.
    ''' </summary>
    Public Sub RecordFormValues()
        mControlValues = HRGlobalFunctions.gfncGetFormState(ChildForm(), mMode)
    End Sub

    Public Function HaveValuesChanged() As Boolean
        Return HRGlobalFunctions.gfncFormStateHasChanged(ChildForm(), mControlValues)
    End Function

    Private Sub frmDrarovikMaint_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'We need to pas the "ChangeData" variable back to the calling form so it can take any neccessary action. Should the FormChanged variable have been set to true in the closing event, then the call back procedure should handle the return value as such
        If GridCallBack IsNot Nothing Then
            ' This runs on every close, whether after save or cancel, and passes the mode and the
            ' final FormChanged value.
            GridCallBack.Invoke(mMode, mFormChanged)
        End If
    End Sub

    Private Sub frmDrarovikMaint_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Start by checking whether all the appropriate values have been passed. If not then we can close the form
        'Cancel the close orocess if any record values have not been added.
        If (Not mOverrideCancel) Then
            ' A non-zero result from gfncClosingForm keeps the form open. When the close goes
            ' ahead, FormChanged is reset, so the list is told nothing changed.
            e.Cancel = (HRGlobalFunctions.gfncClosingForm(ChildForm(), mControlValues, mMode, False) <> 0)

            'This is an emergency catch until a better solution can be found for delete cascade handling
            If (Not e.Cancel) Then FormChanged = False
        End If
    End Sub

    Public Shared Function DefaultFormMode(ByVal mode As String) As String
        If mode <> "A" AndAlso mode <> "D" AndAlso mode <> "I" Then
            mode = "E"
        End If
        Return mode
    End Function

    Private Sub Save()
        'Start by checking whether the new record is unique
        If SaveRecord() Then
            udfGroups.SaveUDFData(KeyValue, "")

            ' This is set before closing so that FormClosing skips the unsaved-changes check. It
            ' also keeps FormChanged True, which lets the callback in FormClosed tell the list to
            ' refresh.
            OverrideCancel = True

            ' Close the child form
            FormChanged = True
            ChildForm().Close()
            If Not Modal Then ChildForm().Dispose()

            'Close the parent form (a dialog is disposed by whoever showed it: Mono cannot dispose it inside its own modal loop)
            Me.Close()
            If Not Modal Then Me.Dispose()
        End If
    End Sub

    Private Sub Cancel()
        'Off course we may have not actually changed any data
        FormChanged = False

        If (Not mOverrideCancel) Then
            ' A result of 1 means the user chose to stay, so nothing is closed.
            If HRGlobalFunctions.gfncClosingForm(ChildForm(), mControlValues, mMode, False) = 1 Then
                Exit Sub
            End If
            ' The check has already run here, so the FormClosing raised by Me.Close must not
            ' prompt a second time.
            mOverrideCancel = True
        End If

        ' Close the child form
        ChildForm().Close()
        If Not Modal Then ChildForm().Dispose()

        'Causes the form closing event to trigger
        Me.Close()
        If Not Modal Then Me.Dispose()
    End Sub

    Private Sub frmDrarovikMaint_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Add the expander indicator on the move of a explorer bar group
        Me.ControlGroups.CreationFilter = New GarraRia.ExplorerBarMoveExpansionIndicatorFilter()

        ' Instantiate the UDF class
        udfGroups = New EntityUDFs(Entity, ControlGroups, Mode)
        ' Add the expander groups for UDFs
        udfGroups.CreateUDFGroups()
        ' Populate the UDFs
        udfGroups.PopulateUDFGroups(KeyValue)
    End Sub
End Class
