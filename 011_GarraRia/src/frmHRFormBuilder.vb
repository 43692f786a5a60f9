''' <summary>
''' Loads an HR capture-form definition from the server by its reference code and shows its header
''' settings: description, label width, form type with authorisation level, and user role. It also
''' reads the definition's groups and named constants. GetArguments has to be called before the form
''' loads, because the Load handler's request uses the stored reference. Loading fills both combos
''' before reading the definition, so the stored form type and role can be matched to combo items.
''' Saving fetches the definition again, overwrites only its header arguments and sends it back with
''' the entity captured during load.
''' </summary>
Public Class frmHRFormBuilder
    Dim mFormReference As String
    ''' <summary>
    ''' Set from the definition's ENTITY argument during load and sent as the ACTIVITY argument on
    ''' save.
    ''' </summary>
    Dim mEntity As String

    ''' <summary>
    ''' Maps each constant name to its value, filled from the CONSTANT_nn_NAME and CONSTANT_nn_VALUE
    ''' pairs during load; Dictionary.Add throws if the definition repeats a name.
    ''' </summary>
    Private fieldConstants As New Dictionary(Of String, String)

    '----------------------------------------------------------------------------------------------------------------------------------
    ' Public:  Passes argument names and values
    '----------------------------------------------------------------------------------------------------------------------------------
    Public Sub GetArguments(ByVal FormReference As String)
        ' Only stores the reference; nothing is fetched until the form's Load event runs.
        mFormReference = FormReference
    End Sub


    Private Sub PopulateComboBox(ByVal cbo As ComboBox, ByVal data As List(Of EvriMex))

        ' The data source is removed first because Items.Clear throws on a combo whose DataSource
        ' is set.
        cbo.DataSource = Nothing

        With cbo
            .Items.Clear()
            .DataSource = data
            .DisplayMember = "Value"
            .ValueMember = "Key"
            ' No key in either list is empty, so this matches no item.
            .SelectedValue = String.Empty

        End With

    End Sub


    Private Sub frmHRFormBuilder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim data As List(Of EvriMex)

        'Populate the User Role combo
        data = New List(Of EvriMex)
        data.Add(New EvriMex("SS", "Self Service"))
        data.Add(New EvriMex("AU", "Authorised User"))
        PopulateComboBox(cboUserRole, data)

        'Populate Form Type combo
        data = New List(Of EvriMex)
        ' Each key joins the type and the authorisation level with an underscore, which lets load
        ' rebuild it from two arguments and save split it again.
        data.Add(New EvriMex("R", "Display Only"))
        data.Add(New EvriMex("M_Q", "Update - 0 Authorisation"))
        data.Add(New EvriMex("M_1", "Update - 1 Authorisation"))
        data.Add(New EvriMex("M_2", "Update - 2 Authorisations"))
        PopulateComboBox(cboFormType, data)

        ' Runs after both combos are filled so that the SelectedValue assignments inside it can
        ' find their items.
        LoadFormDefinition()

    End Sub

    Private Sub LoadFormDefinition()
        Dim xmlResponse As String
        Dim XMLThisCapture As String
        Dim objXML As DrarovikXML

        xmlResponse = String.Empty

        objXML = New DrarovikXML(GlobalEnvironment.mobjEnvironment)
        objXML.StartRequest("GET_CAPTURE_DEF")
        objXML.AddRequestArg("CODE_ID", mFormReference)
        xmlResponse = objXML.Request()

        ' An empty reply is taken as no connection, and the form closes without a message.
        If xmlResponse = String.Empty Then
            'We have not connected to Invoke
            Me.Close()
            Exit Sub

        ElseIf gfncGetArgument(xmlResponse, "ERROR") <> String.Empty Then
            ' A reply carrying an ERROR argument shows that text and then closes the form.
            MessageBox.Show(gfncGetArgument(xmlResponse, "ERROR"))
            Me.Close()
            Exit Sub
        End If

        ' Every later read takes its arguments from the CAPTURE_FORMAT block, not from the whole
        ' reply.
        XMLThisCapture = gfncGetArgument(xmlResponse, "CAPTURE_FORMAT")
        mEntity = gfncGetArgument(XMLThisCapture, "ENTITY")

        '*********************
        '* Form Header Zone
        '*********************
        txtFormName.Text = gfncGetArgument(XMLThisCapture, "FORM_DESCRIPTION")

        Dim labelWidth As Integer
        ' A missing or non-numeric width leaves the text box unchanged.
        If Integer.TryParse(gfncGetArgument(XMLThisCapture, "FORM_LABEL_WIDTH"), labelWidth) Then
            txtLabelWidth.Text = labelWidth
        End If

        Dim entryCount As Integer
        Dim nameArgument As String
        Dim valueArgument As String
        Dim constantName As String

        If gfncGetArgument(XMLThisCapture, "FORM_TYPE") <> String.Empty Then

            Dim FT As String = gfncGetArgument(XMLThisCapture, "FORM_TYPE")
            MessageBox.Show(FT)
            Dim FormAuthLevel As String = gfncGetArgument(XMLThisCapture, "FORM_AUTH_LEVEL")
            ' For example, FORM_TYPE "M" with FORM_AUTH_LEVEL "2" gives "M_2", while "R" with no
            ' level stays "R"; both match combo keys.
            Dim FormComboValue As String = If(FormAuthLevel = String.Empty, FT, FT & "_" & FormAuthLevel)
            MsgBox("Level = " & FormAuthLevel)

            cboFormType.SelectedValue = FormComboValue
        End If

        If gfncGetArgument(XMLThisCapture, "FORM_ROLE") <> String.Empty Then
            cboUserRole.SelectedValue = gfncGetArgument(XMLThisCapture, "FORM_ROLE")
        End If

        '*************************
        '* Form Group/Field Zones
        '*************************
        Dim groupNumber As Integer
        Dim groupFieldNumber As Integer
        Dim groupName As String
        Dim groupFieldNameArgument As String
        Dim groupLabel As String
        Dim groupLabelArgument As String
        Dim groupFieldLabelArgument As String
        Dim groupFieldTypeArgument As String
        Dim groupFieldSizeArgument As String
        Dim groupFieldUpdateArgument As String
        Dim groupFieldMandatoryArgument As String
        Dim groupFieldClearOnSubmitArgument As String
        Dim groupFieldDefaultArgument As String
        Dim groupFieldFilterArgument As String

        ' Groups are GROUP_01 to GROUP_99. Group 1 is listed even when its label is empty, and the
        ' first empty label after it ends the scan, so any groups after a gap are never read.
        For groupNumber = 1 To 99

            groupLabelArgument = "GROUP_" + CStr(groupNumber).PadLeft(2, "0")
            groupLabel = gfncGetArgument(XMLThisCapture, groupLabelArgument)

            If (groupLabel <> String.Empty) OrElse (groupNumber <= 1) Then
                lstGroups.Items.Add(New EvriMex(groupLabel, groupLabel))

                'Load each of the fields within the group.
                For groupFieldNumber = 1 To 99
                    ' Field keys nest under their group; group 3, field 12 reads
                    ' GROUP_03_FIELD_12_NAME. The first field without a name ends that group.
                    groupFieldNameArgument = groupLabelArgument + "_FIELD_" + CStr(groupFieldNumber).PadLeft(2, "0")
                    groupName = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_NAME")
                    If groupName = String.Empty Then
                        Exit For
                    End If
                    groupFieldLabelArgument = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_LABEL")
                    groupFieldTypeArgument = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_TYPE")
                    groupFieldSizeArgument = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_SIZE")
                    groupFieldUpdateArgument = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_UPDATE")
                    groupFieldMandatoryArgument = gfncGetArgument(XMLThisCapture, groupFieldNameArgument & "_MANDATORY")
                    ' Clear-on-submit, default and filter settings are keyed by the field's name
                    ' rather than by its position.
                    groupFieldClearOnSubmitArgument = gfncGetArgument(XMLThisCapture, "CLEARONSUBMIT_" & groupName)
                    groupFieldDefaultArgument = gfncGetArgument(XMLThisCapture, "DEFAULT_" & groupName)
                    groupFieldFilterArgument = gfncGetArgument(XMLThisCapture, "FILTER_" & groupName)

                    'Check for groupFieldUpdate.
                    If groupFieldUpdateArgument = String.Empty Then
                        ' A field with no UPDATE setting is treated as updatable.
                        groupFieldUpdateArgument = "Y"
                    End If

                    If groupFieldMandatoryArgument = String.Empty Then

                    End If
                Next

            ElseIf groupNumber > 1 Then
                Exit For
            End If
        Next

        ' Constants are numbered from 00, unlike groups and fields. Reading stops at the first
        ' missing name, so CONSTANT_00 and CONSTANT_01 present with CONSTANT_02 absent loads two
        ' constants.
        entryCount = 0
        Do
            nameArgument = "CONSTANT_" + CStr(entryCount).PadLeft(2, "0") + "_NAME"
            valueArgument = "CONSTANT_" + CStr(entryCount).PadLeft(2, "0") + "_VALUE"
            constantName = gfncGetArgument(XMLThisCapture, nameArgument)
            If constantName <> String.Empty Then
                fieldConstants.Add(constantName, gfncGetArgument(XMLThisCapture, valueArgument))
                entryCount += 1
            End If

        Loop While constantName <> String.Empty

        ' Group 1 is always added above, so index 0 exists.
        lstGroups.SelectedIndex = 0

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objXML As New DrarovikXML(GlobalEnvironment.mobjEnvironment)

        ' The definition is fetched again and only its header settings change, so the groups and
        ' fields are saved as they are.
        objXML.StartRequest("GET_CAPTURE_DEF")
        objXML.AddRequestArg("CODE_ID", mFormReference)
        Dim XMLThisCapture As String = gfncGetArgument(objXML.Request(), "CAPTURE_FORMAT")

        gsubAddArgument(XMLThisCapture, "FORM_DESCRIPTION", txtFormName.Text)
        gsubAddArgument(XMLThisCapture, "FORM_LABEL_WIDTH", txtLabelWidth.Text)
        If cboFormType.SelectedValue IsNot Nothing Then
            ' A Form Type key is the type and its level: "M_1" gives "M" and "1", "R" no level.
            Dim formType() As String = CStr(cboFormType.SelectedValue).Split("_"c)
            ' For "R", the split yields one element, which is why the level falls back to empty.
            gsubAddArgument(XMLThisCapture, "FORM_TYPE", formType(0))
            gsubAddArgument(XMLThisCapture, "FORM_AUTH_LEVEL", If(formType.Length > 1, formType(1), String.Empty))
        End If
        If cboUserRole.SelectedValue IsNot Nothing Then
            ' Role keys are SS or AU, as set on load.
            gsubAddArgument(XMLThisCapture, "FORM_ROLE", cboUserRole.SelectedValue)
        End If

        ' The same request object is reused for the save once the fetch is done.
        objXML.StartRequest("SAVE_CAPTURE_DEF")
        objXML.AddRequestArg("CODE_ID", mFormReference)
        ' Takes the entity read during load, not the one in the definition fetched again above.
        objXML.AddRequestArg("ACTIVITY", mEntity)
        ' The form name is sent both here and inside the capture block as FORM_DESCRIPTION.
        objXML.AddRequestArg("DESCRIPTION", txtFormName.Text)
        objXML.AddRequestArg("CAPTURE_FORMAT", XMLThisCapture)
        objXML.Request()
    End Sub
End Class
