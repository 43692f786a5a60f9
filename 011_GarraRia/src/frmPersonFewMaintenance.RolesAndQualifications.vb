' Fills the form's lookup combo boxes for gender, ethnicity, roles, sub-roles, subject taught and
' the highest-qualification fields from per-variation code tables. Each binder queries its table
' for the current mstrVariationId, sorted by DESCRIPTION, puts a blank item first, then appends
' each row's DESCRIPTION to one or more combos. At the same time it records the row's CODE_ID in a
' form-level dictionary under a running index that matches the combo position, so a SelectedIndex
' can be turned back into a code, with key -1 giving an empty code for no selection. Combos that
' show the same list share one dictionary, and ethnicity binds ClEthnicity objects as a DataSource
' instead of adding strings.
Imports Microsoft.Graph
Imports Infragistics.Win.UltraWinGrid
Imports GarraRia.HRGlobalFunctions

Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads cmbGender and GenderByIndex; any exception is swallowed by the empty Catch, leaving
    ''' whatever was added before the failure.
    ''' </summary>
    Private Sub BindGender()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            ' Single quotes in mstrVariationId are doubled so the value stays inside the SQL
            ' literal; ordering by DESCRIPTION fixes the combo order and therefore which index
            ' each CODE_ID receives.
            strSql = "SELECT * FROM PNLFEWGEN WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            ' The dictionary is rebuilt on every call but cmbGender.Items is only appended to, so
            ' the combo must start empty for its indices to line up with the new keys.
            GenderByIndex = New Dictionary(Of Integer, String)

            ' When the enquiry fails, the combo gets no items and GenderByIndex stays empty,
            ' without even the -1 key.
            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                ' Count runs -1, 0, 1, …: with two rows the combo holds "", D1, D2 at indices 0 to
                ' 2, while the dictionary gets -1→"", 1→code1, 2→code2, so here key 0 is never
                ' added.
                Dim Count As Integer = -1
                GenderByIndex.Add(Count, "")
                Count += 1
                cmbGender.Items.Add("")
                Count += 1
                ' The first row is read before any EOF check; if that read throws, control goes to
                ' the Catch with the blank item already in the combo.
                rsTemp.MoveFirst()
                cmbGender.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                GenderByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()
                ' Each remaining row adds its description at combo index Count and its code under
                ' the same key, keeping the two in step.
                While Not rsTemp.EOF
                    cmbGender.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    GenderByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the ethnicity list into cmbEthnicity through data binding and fills EthnicityByIndex;
    ''' as in BindGender, exceptions are swallowed silently.
    ''' </summary>
    Private Sub BindEthnicity()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWETHN WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            EthnicityByIndex = New Dictionary(Of Integer, String)

            ' Collected first and assigned as DataSource only after all rows are read, so the
            ' combo is bound once to the complete list.
            Dim EthnicClassList As New List(Of ClEthnicity)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                EthnicityByIndex.Add(Count, "")
                Count += 1
                ' The blank entry takes list position 0, while EthnicityByIndex has keys -1, 1, 2,
                ' …, mirroring the Gender layout.
                EthnicClassList.Add(New ClEthnicity(0, ""))
                Count += 1
                rsTemp.MoveFirst()
                ' Both the list item and the dictionary entry take the same CODE_ID, so
                ' SelectedValue and the dictionary lookup give the same code for a given row.
                EthnicClassList.Add(New ClEthnicity(gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString, gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString))
                EthnicityByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()
                While Not rsTemp.EOF
                    EthnicClassList.Add(New ClEthnicity(gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString, gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString))
                    EthnicityByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
                ' DisplayMember and ValueMember name ClEthnicity properties, so the combo shows
                ' the description and exposes the code as SelectedValue.
                cmbEthnicity.DataSource = EthnicClassList
                cmbEthnicity.DisplayMember = "EthnicDescription"
                cmbEthnicity.ValueMember = "EthnicCodeId"
            End If

            ' Runs after the binding step whether or not the enquiry succeeded, but is skipped if
            ' anything above threw.
            GetAllFewEthnicityMap()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills five role combos from one query and one shared RoleByIndex, so every cmbRole combo
    ''' must have identical item order for the dictionary to apply to all of them.
    ''' </summary>
    Private Sub BindRoles()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWROL WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            RoleByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                RoleByIndex.Add(Count, "")
                Count += 1
                ' Each role combo gets the same blank first item, keeping index 0 consistent
                ' across all five.
                cmbRole.Items.Add("")
                cmbRole2.Items.Add("")
                cmbRole3.Items.Add("")
                cmbRole4.Items.Add("")
                cmbRole5.Items.Add("")
                ' As in BindGender, Count jumps from 0 to 1 without a key 0 entry, so RoleByIndex
                ' holds -1 and then 1 upward.
                Count += 1
                rsTemp.MoveFirst()
                cmbRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbRole2.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbRole3.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbRole4.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbRole5.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                RoleByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()
                While Not rsTemp.EOF
                    cmbRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbRole2.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbRole3.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbRole4.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbRole5.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    RoleByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            ' Logs the exception message with the method name through gsubDebug; items added
            ' before the failure remain in the combos.
            gsubDebug("Exception at BindRoles" & ex.Message, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills five sub-role combos plus cmbMainRole from the sub-role table and builds
    ''' SubRoleByIndex, which all six combos share by position.
    ''' </summary>
    Private Sub BindSubRoles()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWSUBROLE WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"


            SubRoleByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                SubRoleByIndex.Add(Count, "")
                Count += 1
                cmbSubRole.Items.Add("")
                cmbSubRole2.Items.Add("")
                cmbSubRole3.Items.Add("")
                cmbSubRole4.Items.Add("")
                cmbSubRole5.Items.Add("")
                ' cmbMainRole is filled from the sub-role table, not the role table, so its
                ' indices follow SubRoleByIndex.
                cmbMainRole.Items.Add("")
                ' Unlike the role and gender binders, key 0 is added, so every combo index has a
                ' key: with rows A and B the combo holds "", A, B and the dictionary maps -1→"",
                ' 0→"", 1→A's code, 2→B's code.
                SubRoleByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbSubRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbSubRole2.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbSubRole3.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbSubRole4.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbSubRole5.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbMainRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                SubRoleByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()
                While Not rsTemp.EOF
                    cmbSubRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbSubRole2.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbSubRole3.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbSubRole4.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbSubRole5.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbMainRole.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    SubRoleByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            ' Logs through gsubDebug and leaves partially filled combos as they are.
            gsubDebug("Exception at BindSubRoles" & ex.Message, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbMainSubTaught and SubTaughtByIndex using the same -1, 0, 1, … key layout as the
    ''' sub-role binder, so the blank item at index 0 maps to an empty code.
    ''' </summary>
    Private Sub BindSubjectTaught()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWSUBTAUGHT WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            SubTaughtByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                SubTaughtByIndex.Add(Count, "")
                Count += 1
                cmbMainSubTaught.Items.Add("")
                ' Key 0 pairs with the blank combo item just added, so choosing the blank yields
                ' "" rather than a missing key.
                SubTaughtByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbMainSubTaught.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                SubTaughtByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()
                While Not rsTemp.EOF
                    cmbMainSubTaught.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    SubTaughtByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If

        Catch ex As Exception
            gsubDebug("Exception at BindSubjectTaught" & ex.Message, "", False)
        End Try
    End Sub


    ''' <summary>
    ''' Fills cmbHighQualTaught and HighQualByIndex, with keys -1 and 0 both mapping to "" and each
    ''' row's code under its combo index.
    ''' </summary>
    Private Sub BindHighQualifications()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWHIGHQUAL WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            ' Recreated on each call while the combo is only appended to, so this relies on
            ' cmbHighQualTaught being empty beforehand.
            HighQualByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                HighQualByIndex.Add(Count, "")
                Count += 1
                cmbHighQualTaught.Items.Add("")
                HighQualByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbHighQualTaught.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                HighQualByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()

                While Not rsTemp.EOF
                    cmbHighQualTaught.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    HighQualByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            gsubDebug("Exception at BindHighQualifications " & ex.Message, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the maths qualification table, filling cmbHighQualMaths and
    ''' HighQualMathsByIndex.
    ''' </summary>
    Private Sub BindHighQualificationsMaths()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWHIGHQUALMATHS WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            HighQualMathsByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                HighQualMathsByIndex.Add(Count, "")
                Count += 1
                cmbHighQualMaths.Items.Add("")
                ' Key 0 matches the blank item at combo index 0; the first table row then lands at
                ' index and key 1.
                HighQualMathsByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbHighQualMaths.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                HighQualMathsByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()

                While Not rsTemp.EOF
                    cmbHighQualMaths.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    HighQualMathsByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            gsubDebug("Exception at BindHighQualificationsMaths " & ex.Message, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the English qualification table, filling cmbHighQualEnglish and
    ''' HighQualEnglishByIndex.
    ''' </summary>
    Private Sub BindHighQualificationsEnglish()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWHIGHQUALENGLISH WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            HighQualEnglishByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                HighQualEnglishByIndex.Add(Count, "")
                Count += 1
                cmbHighQualEnglish.Items.Add("")
                ' Key 0 matches the blank combo item, keeping every combo index present in the
                ' dictionary.
                HighQualEnglishByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbHighQualEnglish.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                HighQualEnglishByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()

                While Not rsTemp.EOF
                    cmbHighQualEnglish.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    HighQualEnglishByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            gsubDebug("Exception at BindHighQualificationsEnglish " & ex.Message, "", False)
        End Try
    End Sub


    ''' <summary>
    ''' Fills two combos from the teaching-qualification table, and both share HighTeachQualByIndex
    ''' by position.
    ''' </summary>
    Private Sub BindHighTeachingQualifications()
        Try
            Dim rsTemp As ADODB.Recordset
            Dim strSql As String

            strSql = "SELECT * FROM PNLFEWHIGHTEACHQUAL WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            HighTeachQualByIndex = New Dictionary(Of Integer, String)

            If gfncEnquiryRecordSet(strSql, rsTemp, "") Then
                Dim Count As Integer = -1
                HighTeachQualByIndex.Add(Count, "")
                Count += 1
                cmbHighTeachQual.Items.Add("")
                ' cmbTeachQualStudied gets exactly the same items in the same order as
                ' cmbHighTeachQual, which is what lets one dictionary serve both.
                cmbTeachQualStudied.Items.Add("")
                ' Key 0 maps the shared blank item to an empty code for both combos.
                HighTeachQualByIndex.Add(Count, "")
                Count += 1
                rsTemp.MoveFirst()
                cmbHighTeachQual.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                cmbTeachQualStudied.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                HighTeachQualByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                Count += 1
                rsTemp.MoveNext()

                While Not rsTemp.EOF
                    cmbHighTeachQual.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    cmbTeachQualStudied.Items.Add(gfncGetValue(rsTemp.Fields("DESCRIPTION"), "").ToString)
                    HighTeachQualByIndex.Add(Count, gfncGetValue(rsTemp.Fields("CODE_ID"), "").ToString)
                    Count += 1
                    rsTemp.MoveNext()
                End While
            End If
        Catch ex As Exception
            ' Logs the failure; both combos keep whatever items were appended before the
            ' exception.
            gsubDebug("Exception at BindHighTeachingQualifications " & ex.Message, "", False)
        End Try
    End Sub

End Class
