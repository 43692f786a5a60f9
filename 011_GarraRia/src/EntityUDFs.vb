Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>
''' The user-defined fields of one entity: one explorer bar group per ADMUDCAT category,
''' a caption and a box per ADMUDDEF field, values read from and written to ADMUDDAT through
''' HRUDFFunctions. ADMUDDEF.MANDATORY is M for a field that must be set and W for one that warns
''' when empty.
''' </summary>
Public Class EntityUDFs

    ''' <summary>
    ''' One shown field: its ADMUDCAT and ADMUDDEF keys, caption, upper-cased MANDATORY flag and
    ''' box, plus Loaded, the value last read or saved, which SaveUDFData compares with the box to
    ''' find changes.
    ''' </summary>
    Private Class UDFField
        Public CatSeqId As String
        Public UdSeqId As String
        Public Caption As String
        Public Mandatory As String
        Public Box As TextBox
        Public Loaded As String
    End Class

    ''' <summary>
    ''' Stored upper-cased and trimmed; its first three characters are the MODULE_ID of the category
    ''' query, so "pnlemp " becomes PNLEMP with module PNL.
    ''' </summary>
    Private mEntity As String
    Private mGroups As UltraExplorerBar
    ''' <summary>
    ''' "E" or "D" makes every box read-only.
    ''' </summary>
    Private mMode As String
    ''' <summary>
    ''' Filled by CreateUDFGroups, category by category and then by UD_SEQ_ID. The populate, save
    ''' and check methods only walk this list, so they do nothing until CreateUDFGroups has run.
    ''' </summary>
    Private mFields As New List(Of UDFField)

    Public Sub New(ByVal entity As String, ByVal groups As UltraExplorerBar, ByVal mode As String)
        mEntity = UCase(Trim(entity))
        mGroups = groups
        mMode = mode
    End Sub

    Public ReadOnly Property Entity As String
        Get
            Return mEntity
        End Get
    End Property

    ''' <summary>The number of fields shown.</summary>
    Public ReadOnly Property Count As Integer
        Get
            Return mFields.Count
        End Get
    End Property

    Public Sub CreateUDFGroups()
        ' Caption colours come from the user's UDFMANCLR and UDFWARNCLR parameters.
        Dim colours As Dictionary(Of String, String) = HRDataFunctions.gGetParameters(USER_ID(), "VAR", New String() {"UDFMANCLR", "UDFWARNCLR"})
        Dim cats As ADODB.Recordset = gfncExecute("select CAT_SEQ_ID, DESCRIPTION from ADMUDCAT where VARIATION_ID = ? and MODULE_ID = ? and ENTITY_ID = ? order by CAT_SEQ_ID", "", VARIATION_ID(), Left(mEntity, 3), mEntity)

        Do While Not cats.EOF
            Dim catId As String = Trim(gfncGetValue(cats.Fields("CAT_SEQ_ID")).ToString)
            ' Two columns, with caption and box added in pairs, so each field takes one row.
            Dim layout As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Fill, .AutoScroll = True}
            Dim defs As ADODB.Recordset = gfncExecute("select UD_SEQ_ID, DESCRIPTION, MANDATORY from ADMUDDEF where CAT_SEQ_ID = ? order by UD_SEQ_ID", "", catId)
            Do While Not defs.EOF
                Dim field As New UDFField With {.CatSeqId = catId, .UdSeqId = Trim(gfncGetValue(defs.Fields("UD_SEQ_ID")).ToString),
                    .Caption = Trim(gfncGetValue(defs.Fields("DESCRIPTION")).ToString), .Mandatory = UCase(Trim(gfncGetValue(defs.Fields("MANDATORY")).ToString))}
                Dim caption As New Label With {.Text = field.Caption, .AutoSize = True, .Anchor = AnchorStyles.Left}
                If field.Mandatory = "M" Then caption.ForeColor = Colour(colours, "UDFMANCLR")
                If field.Mandatory = "W" Then caption.ForeColor = Colour(colours, "UDFWARNCLR")
                ' Named UDF_<category>_<field>, for example UDF_3_7, the same key that SaveUDFData
                ' puts in UpdatedFields.
                field.Box = New TextBox With {.Name = "UDF_" & catId & "_" & field.UdSeqId, .Width = 150,
                    .ReadOnly = (mMode = "E" Or mMode = "D")}
                layout.Controls.Add(caption)
                layout.Controls.Add(field.Box)
                mFields.Add(field)
                defs.MoveNext()
            Loop
            gsubCloseRecordSet(defs)

            ' A category with no field definitions gets no group.
            If layout.Controls.Count > 0 Then
                Dim container As New UltraExplorerBarContainerControl
                container.Controls.Add(layout)
                Dim group As UltraExplorerBarGroup = mGroups.Groups.Add("UDF_" & catId, Trim(gfncGetValue(cats.Fields("DESCRIPTION")).ToString))
                group.Container = container
            End If
            cats.MoveNext()
        Loop
        gsubCloseRecordSet(cats)
    End Sub

    Private Shared Function Colour(colours As Dictionary(Of String, String), key As String) As Color
        ' The parameter is taken as a signed ARGB number, so "-65536" is 0xFFFF0000, opaque red. A
        ' missing or non-numeric value falls back to the normal text colour.
        If colours.ContainsKey(key) AndAlso IsNumeric(colours(key)) Then Return Color.FromArgb(CInt(colours(key)))
        Return Color.FromKnownColor(KnownColor.ControlText)
    End Function

    ''' <summary>Shows the stored values of the record keyValue; a new record (no key) shows none.</summary>
    Public Sub PopulateUDFGroups(ByVal keyValue As String)
        For Each field In mFields
            ' With a blank key every Loaded is empty, so any value typed before saving counts as a
            ' change.
            If Trim(keyValue) = String.Empty Then
                field.Loaded = String.Empty
            Else
                field.Loaded = gfncGetUDFData(field.CatSeqId, field.UdSeqId, keyValue)
            End If
            field.Box.Text = field.Loaded
        Next
    End Sub

    ''' <summary>
    ''' Writes every shown value for the record keyValue. When updatedEntity is given, each changed
    ''' field is listed in the environment's UpdatedFields ("field,=,new,old;") for its workflows.
    ''' </summary>
    Public Sub SaveUDFData(ByVal keyValue As String, ByVal updatedEntity As String)
        Dim updated As String = String.Empty
        For Each field In mFields
            ' Every field is written, changed or not.
            gsubSetUDFData(field.CatSeqId, field.UdSeqId, keyValue, field.Box.Text, field.Box.Text)
            ' Trailing spaces are ignored in the comparison. With updatedEntity EMP, category 3
            ' and field 7, an old A and a new B give "EMP.UDF_3_7,=,B,A;".
            If RTrim(field.Box.Text) <> field.Loaded Then
                updated &= updatedEntity & ".UDF_" & field.CatSeqId & "_" & field.UdSeqId & ",=," & RTrim(field.Box.Text) & "," & field.Loaded & ";"
            End If
            ' Moving Loaded on means a later save lists only what changed since this one.
            field.Loaded = RTrim(field.Box.Text)
        Next
        ' With no entity or no change, UpdatedFields keeps whatever it held; the last separator is
        ' dropped.
        If updatedEntity <> String.Empty AndAlso updated <> String.Empty Then
            GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("UpdatedFields") = updated.TrimEnd(";"c)
        End If
    End Sub

    Public Sub ValidateMandatoryFields()
        Dim missing As String = NotSet("M")
        ' The message lists each missing caption on its own line after the heading.
        If missing <> String.Empty Then Throw New UDFMandatoryFieldNotSetException("These fields must be set:" & missing)
    End Sub

    Public Sub ValidateWarningFields()
        Dim missing As String = NotSet("W")
        If missing <> String.Empty Then Throw New UDFWarnFieldNotSetException("These fields are not set:" & missing)
    End Sub

    Private Function NotSet(mandatory As String) As String
        Dim missing As String = String.Empty
        For Each field In mFields
            ' Whitespace alone counts as not set; the flag must match exactly, which holds because
            ' MANDATORY was upper-cased when read.
            If field.Mandatory = mandatory AndAlso Trim(field.Box.Text) = String.Empty Then missing &= vbCrLf & field.Caption
        Next
        Return missing
    End Function

End Class

''' <summary>
''' The separate types let a caller tell a missing mandatory (M) field from an empty warning (W)
''' field by its catch clauses.
''' </summary>
Public Class UDFMandatoryFieldNotSetException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class UDFWarnFieldNotSetException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
