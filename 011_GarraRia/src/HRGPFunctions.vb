' Handles a help request on a form label. If the label's field references a lookup table and an
' administrator confirms, the lookup maintenance form opens for that table. Otherwise the entity
' and field are taken from the label's Tag and Name, a caption form is opened through a COM
' launcher, and the label text is refreshed from the stored field label.
Imports System.Windows.Forms

Public Module HRGPFunctions
    Public Sub gsubHelp(ByVal objForm As Form, ByVal objLabel As Control)
        Dim strEntity As String = String.Empty
        Dim strCaption As String
        Dim strFieldName As String

        ' Short-circuiting means only administrators whose label has a cross-reference are asked
        ' the question.
        If gfncHasXRef(objLabel, strEntity) AndAlso gfncAdministrator(USER_ID) AndAlso gfncContinue("Do you want to maintain the lookup values?", True) Then
            gsubLaunch("frmEADM031", 1, strEntity, "", "", "", "", "", "", "", "")
            Exit Sub
        End If
        ' Cleared because gfncHasXRef may have set it even when the user declined.
        strEntity = String.Empty

        Dim objManager = CreateObject("lorradex.FormLauncher")
        Dim mobjForm = objManager.fncGetForm("frmFieldCaption", GlobalEnvironment.mobjEnvironment)

        strFieldName = Mid(objLabel.Name, 4)
        strCaption = objLabel.Text

        ' Tries the part after the dot first, then falls back to the part before it when that
        ' entity lacks the field.
        If InStr(1, objLabel.Tag, ".", CompareMethod.Text) > 0 Then
            strEntity = Mid(objLabel.Tag, InStr(1, objLabel.Tag, ".", CompareMethod.Text) + 1)
            If gfncFieldExists(strEntity & "." & strFieldName, "", False) = False Then
                strEntity = Mid(objLabel.Tag, 1, InStr(1, objLabel.Tag, ".", CompareMethod.Text) - 1)
            End If
        End If

        If gfncFieldExists(strEntity & "." & strFieldName, "", False) = False Then
            strFieldName = Mid(objLabel.Name, 4)
            ' With no dot in the Tag, InStr gives 0, so Mid starts at 1 and the whole Tag becomes
            ' the entity.
            strEntity = Mid(objLabel.Tag, InStr(1, objLabel.Tag, ".", CompareMethod.Text) + 1)
        End If

        mobjForm.GetArguments(strEntity, strFieldName, strCaption)

        ' An empty stored label leaves the current text.
        strCaption = gfncFieldLabel(strEntity & "." & strFieldName)
        If strCaption <> String.Empty Then
            objLabel.Text = strCaption
        End If
    End Sub

    Private Function gfncHasXRef(ByRef objLabel As Object, ByRef strEntity As String) As Boolean
        Dim strFieldName As String
        Dim strCodeFieldName As String
        Dim strXRefTable As String = ""
        Dim strSplitArray As Object
        Dim strSourceTable As String

        'String has to be placed on Tag property
        strCodeFieldName = objLabel.Name
        strCodeFieldName = UCase(Trim(strCodeFieldName))

        ' Other names return False with strEntity unchanged.
        If Left(strCodeFieldName, 3) = "LBL" Then

            strFieldName = Mid(strCodeFieldName, 4)

            strSourceTable = objLabel.Tag
            strSourceTable = UCase(Trim(strSourceTable))
            'PURPOSE: TO CHECK THE COLUMN HAS XREF TO ENTITY.
            If strSourceTable <> "" Then
                ' Greater than 1, so a leading dot is treated like no dot.
                If InStr(1, strSourceTable, ".", CompareMethod.Text) > 1 Then
                    strSplitArray = Split(strSourceTable, ".")
                    ' For example, Tag ADMX.T gives ADMX, while ADM_X.T gives T.
                    If (Left(strSplitArray(0), 3) = "PNL" Or Left(strSplitArray(0), 3) = "PAY" Or Left(strSplitArray(0), 3) = "ADM") And Mid(strSplitArray(0), 4, 1) <> "_" Then
                        strEntity = strSplitArray(0)
                    Else
                        strEntity = strSplitArray(1)
                    End If
                Else
                    strEntity = strSourceTable
                End If
            End If

            '3. IF THE FIELD IS A LOOKUPREF THEN TRY TO IDENTIFY THE RIGHT
            '   CODE TABLE FOR THE FIELD.
            If strEntity <> "" And strFieldName <> "" Then
                strXRefTable = gfncGetFKTable(strEntity, strFieldName)
            End If
        End If

        If strXRefTable <> "" Then
            gfncHasXRef = True
            strEntity = strXRefTable
        Else
            gfncHasXRef = False
        End If
    End Function
End Module
