' Builds a flat ADO recordset for a report. A query chosen from the user ID and one parameter is
' run, each of its rows is copied into a new recordset, and four address blocks (plain, emergency,
' home next of kin, work next of kin) are looked up and added to each row. ExtractData drives the
' sequence: subAddQueryFields and fncCreateBaseRecordset define the output columns in a fixed
' order, fncBaseLoop fills the rows, and subAddAddressDetails reads one address record into twelve
' fields. The layout is positional: REPORT_ID comes first, then the query's columns in their
' original order, then the 48 address columns, and the copy loop depends on that order.
' MethodInClass and the Test methods only show a message box.
Option Strict Off
Option Explicit On
Imports GarraRia
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRSQLControl

Public Class TestBO

	''' <summary>
	''' Shows the given text in a message box and does nothing else with it.
	''' </summary>
	Public Sub MethodInClass(ByVal strMessage As String)
		MsgBox(strMessage)
	End Sub

	''' <summary>
	''' Test1 to Test4 each take one of ExtractData's parameters, with the same type, show a fixed
	''' message and return True without reading the argument.
	''' </summary>
	Public Function Test1(ByVal argEnvironment As Object) As Boolean
		MsgBox("Test1 Passed")
		Test1 = True
	End Function

	Public Function Test2(ByVal strMethodName As String) As Boolean
		MsgBox("Test2 Passed")
		Test2 = True
	End Function

	Public Function Test3(ByVal varParameters As Object) As Boolean
		MsgBox("Test3 Passed")
		Test3 = True
	End Function

	Public Function Test4(ByRef rsData As ADODB.Recordset) As Boolean
		MsgBox("Test4 Passed")
		Test4 = True
	End Function

	''' <summary>
	''' Returns False only when the environment is not valid. Once the output columns are built it
	''' returns True, even when the query returned no rows or the fill loop returned False; in those
	''' cases no TTX file is created. rsData is replaced with a new recordset, so the caller's
	''' recordset is not reused.
	''' </summary>
	Public Function ExtractData(ByVal argEnvironment As Object, ByVal strMethodName As String, ByVal varParameters As Object, ByRef rsData As ADODB.Recordset) As Boolean

		Dim rsPrimary As New ADODB.Recordset
		Dim rsTemp As New ADODB.Recordset
		' The environment goes into the shared GlobalEnvironment field before the validity check,
		' because the check reads it from there.
		GlobalEnvironment.mobjEnvironment = argEnvironment
		Dim blnDataOK As Boolean = False
		If Not GlobalEnvironment.mobjEnvironment.ValidEnvironment Then Return blnDataOK
		Dim strPNO As String
		Dim strSQL As String
		strMethodName = UCase(Trim(strMethodName))
		' With Option Strict Off, varParameters is indexed late-bound. Element 1 supplies the key
		' that gfncBuildSQL receives together with the current user ID.
		strPNO = varParameters(1)

		strSQL = gfncBuildSQL(USER_ID(), strPNO, "")
		gfncEnquiryRecordSet(strSQL, rsPrimary, "")

		' subAddQueryFields must run first. It creates the new rsData and puts REPORT_ID at
		' position 0 and the query's columns at 1..n, which fncBaseLoop fills by position. The
		' address columns are appended after them, and every column must exist before fncBaseLoop
		' opens the recordset.
		subAddQueryFields(rsData, rsPrimary)
		If fncCreateBaseRecordset(rsData) Then
			' fncBaseLoop starts with MoveFirst, so it is called only when the query returned
			' rows. Otherwise the primary recordset is closed here, since fncBaseLoop closes it
			' only on its own path.
			If rsPrimary.RecordCount > 0 Then blnDataOK = fncBaseLoop(strMethodName, rsData, rsPrimary) Else gsubCloseRecordSet(rsPrimary)
			If blnDataOK Then gsubCreateCrystalTTXFromRecordset(rsData, "")
			blnDataOK = True
		End If
		Return blnDataOK
	End Function

	''' <summary>
	''' Appends four blocks of twelve address columns (no prefix, EMER_, NOK_HOME_, NOK_WORK_),
	''' whose names fncBaseLoop looks up when passing fields to subAddAddressDetails. Always returns
	''' True.
	''' </summary>
	Private Function fncCreateBaseRecordset(ByRef rsData As ADODB.Recordset) As Boolean
		rsData.Fields.Append("NAME", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("ADD_1", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("ADD_2", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("ADD_3", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("ADD_4", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("ADD_5", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("POST_CODE", ADODB.DataTypeEnum.adChar, 20)
		rsData.Fields.Append("PHONE_OFFICE", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("PHONE_HOME", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("PHONE_FAX", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("E_MAIL", ADODB.DataTypeEnum.adVarChar, 100)
		rsData.Fields.Append("CONTACT_ID", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_NAME", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_ADD_1", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_ADD_2", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_ADD_3", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_ADD_4", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_ADD_5", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("EMER_POST_CODE", ADODB.DataTypeEnum.adChar, 20)
		rsData.Fields.Append("EMER_PHONE_OFFICE", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("EMER_PHONE_HOME", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("EMER_PHONE_FAX", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("EMER_E_MAIL", ADODB.DataTypeEnum.adVarChar, 100)
		rsData.Fields.Append("EMER_CONTACT_ID", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_NAME", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_ADD_1", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_ADD_2", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_ADD_3", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_ADD_4", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_ADD_5", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_HOME_POST_CODE", ADODB.DataTypeEnum.adChar, 20)
		rsData.Fields.Append("NOK_HOME_PHONE_OFFICE", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_HOME_PHONE_HOME", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_HOME_PHONE_FAX", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_HOME_E_MAIL", ADODB.DataTypeEnum.adVarChar, 100)
		rsData.Fields.Append("NOK_HOME_CONTACT_ID", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_NAME", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_ADD_1", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_ADD_2", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_ADD_3", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_ADD_4", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_ADD_5", ADODB.DataTypeEnum.adVarChar, 40)
		rsData.Fields.Append("NOK_WORK_POST_CODE", ADODB.DataTypeEnum.adChar, 20)
		rsData.Fields.Append("NOK_WORK_PHONE_OFFICE", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_WORK_PHONE_HOME", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_WORK_PHONE_FAX", ADODB.DataTypeEnum.adChar, 30)
		rsData.Fields.Append("NOK_WORK_E_MAIL", ADODB.DataTypeEnum.adVarChar, 100)
		rsData.Fields.Append("NOK_WORK_CONTACT_ID", ADODB.DataTypeEnum.adVarChar, 40)

		fncCreateBaseRecordset = True
	End Function

	''' <summary>
	''' Rebuilding rsData discards any fields it had, so the order of the Append calls sets the
	''' field indexes: REPORT_ID is 0 and the k-th query column (counting from 0) becomes k+1. A
	''' query returning EMP_ID, SURNAME and START_DATE puts them at indexes 1, 2 and 3.
	''' </summary>
	Private Sub subAddQueryFields(ByRef rsData As ADODB.Recordset, ByVal rsQuery As ADODB.Recordset)
		Dim objField As ADODB.Field
		rsData = New ADODB.Recordset
		rsData.Fields.Append("REPORT_ID", ADODB.DataTypeEnum.adChar, 20)
		For Each objField In rsQuery.Fields
			rsData.Fields.Append(objField.Name, objField.Type, objField.DefinedSize)
			' Append takes only name, type and size, so numeric and decimal columns get their
			' precision and scale set separately to match the source column.
			If objField.Type = ADODB.DataTypeEnum.adNumeric Or objField.Type = ADODB.DataTypeEnum.adDecimal Then
				rsData.Fields(rsData.Fields.Count - 1).Precision = objField.Precision
				rsData.Fields(rsData.Fields.Count - 1).NumericScale = objField.NumericScale
			End If
		Next
	End Sub

	''' <summary>
	''' Opens rsData as a standalone recordset and adds one row per primary row. Query values are
	''' copied by position, then the address blocks are filled from the four address IDs that
	''' PNLEMPMST holds for the row's EMP_ID. It needs at least one primary row and an EMP_ID column
	''' in the query, closes rsPrimary when done and returns True.
	''' </summary>
	Private Function fncBaseLoop(ByVal strMethodName As String, ByRef rsData As ADODB.Recordset, ByRef rsPrimary As ADODB.Recordset) As Boolean

		Dim objField As ADODB.Field
		Dim intIndex As Integer
		Dim strPNO, strTemp As String
		rsData.Open()
		rsPrimary.MoveFirst()
		Do While rsPrimary.EOF = False
			rsData.AddNew()
			intIndex = 0

			' Every output row gets the same fixed REPORT_ID value.
			rsData.Fields("REPORT_ID").Value = "94"
			For Each objField In rsPrimary.Fields
				' Timestamp values are read as text and written only when IsDate accepts them, so
				' a null or unparseable date leaves the target field unset. Every other type goes
				' through gsubSetValue.
				If objField.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
					strTemp = gfncGetValue(objField, "")
					' intIndex + 1 skips REPORT_ID: the primary field at position 0 writes to
					' output field 1, and so on.
					If IsDate(strTemp) Then rsData.Fields(intIndex + 1).Value = strTemp
				Else
					gsubSetValue(rsData.Fields(intIndex + 1), gfncGetValue(objField, ""), "")
				End If
				intIndex = intIndex + 1
			Next objField

			' Each address ID is read from PNLEMPMST by EMP_ID and resolved on its own, so an
			' empty ID leaves only that block unset.
			strPNO = gfncGetValue(rsPrimary.Fields("EMP_ID"), "")
			strTemp = gfncGetDataItem("PNLEMPMST", strPNO, "HOME_ADD_ID", "")
			subAddAddressDetails(strTemp, rsData.Fields("NAME"), rsData.Fields("ADD_1"), rsData.Fields("ADD_2"), rsData.Fields("ADD_3"), rsData.Fields("ADD_4"), rsData.Fields("ADD_5"), rsData.Fields("POST_CODE"), rsData.Fields("PHONE_OFFICE"), rsData.Fields("PHONE_HOME"), rsData.Fields("PHONE_FAX"), rsData.Fields("E_MAIL"), rsData.Fields("CONTACT_ID"))

			strTemp = gfncGetDataItem("PNLEMPMST", strPNO, "EMER_ADD_ID", "")
			subAddAddressDetails(strTemp, rsData.Fields("EMER_NAME"), rsData.Fields("EMER_ADD_1"), rsData.Fields("EMER_ADD_2"), rsData.Fields("EMER_ADD_3"), rsData.Fields("EMER_ADD_4"), rsData.Fields("EMER_ADD_5"), rsData.Fields("EMER_POST_CODE"), rsData.Fields("EMER_PHONE_OFFICE"), rsData.Fields("EMER_PHONE_HOME"), rsData.Fields("EMER_PHONE_FAX"), rsData.Fields("EMER_E_MAIL"), rsData.Fields("EMER_CONTACT_ID"))

			strTemp = gfncGetDataItem("PNLEMPMST", strPNO, "NOK_ADD_ID", "")
			subAddAddressDetails(strTemp, rsData.Fields("NOK_HOME_NAME"), rsData.Fields("NOK_HOME_ADD_1"), rsData.Fields("NOK_HOME_ADD_2"), rsData.Fields("NOK_HOME_ADD_3"), rsData.Fields("NOK_HOME_ADD_4"), rsData.Fields("NOK_HOME_ADD_5"), rsData.Fields("NOK_HOME_POST_CODE"), rsData.Fields("NOK_HOME_PHONE_OFFICE"), rsData.Fields("NOK_HOME_PHONE_HOME"), rsData.Fields("NOK_HOME_PHONE_FAX"), rsData.Fields("NOK_HOME_E_MAIL"), rsData.Fields("NOK_HOME_CONTACT_ID"))

			strTemp = gfncGetDataItem("PNLEMPMST", strPNO, "NOK_WORK_ADD_ID", "")
			subAddAddressDetails(strTemp, rsData.Fields("NOK_WORK_NAME"), rsData.Fields("NOK_WORK_ADD_1"), rsData.Fields("NOK_WORK_ADD_2"), rsData.Fields("NOK_WORK_ADD_3"), rsData.Fields("NOK_WORK_ADD_4"), rsData.Fields("NOK_WORK_ADD_5"), rsData.Fields("NOK_WORK_POST_CODE"), rsData.Fields("NOK_WORK_PHONE_OFFICE"), rsData.Fields("NOK_WORK_PHONE_HOME"), rsData.Fields("NOK_WORK_PHONE_FAX"), rsData.Fields("NOK_WORK_E_MAIL"), rsData.Fields("NOK_WORK_CONTACT_ID"))

			rsPrimary.MoveNext()
		Loop
		gsubCloseRecordSet(rsPrimary)
		Return True
	End Function

	''' <summary>
	''' Trims the ID and returns at once when it is empty. Otherwise it reads the ADMADRES row with
	''' the matching SEQ_ID and copies its twelve columns into the given fields. When the enquiry
	''' reports failure, the fields stay as they were.
	''' </summary>
	Private Sub subAddAddressDetails(ByVal strTemp As String, ByRef NAME As ADODB.Field, ByRef ADD_1 As ADODB.Field, ByRef ADD_2 As ADODB.Field, ByRef ADD_3 As ADODB.Field, ByRef ADD_4 As ADODB.Field, ByRef ADD_5 As ADODB.Field, ByRef POST_CODE As ADODB.Field, ByRef PHONE_OFFICE As ADODB.Field, ByRef PHONE_HOME As ADODB.Field, ByRef PHONE_FAX As ADODB.Field, ByRef E_MAIL As ADODB.Field, ByRef CONTACT_ID As ADODB.Field)
		Dim rsTemp As New ADODB.Recordset
		Dim strSQL As String
		strTemp = Trim(strTemp)
		If strTemp = "" Then Exit Sub

		' Single quotes are doubled so the ID stays one literal; for example, A'1 becomes 'A''1'.
		strSQL = "SELECT * FROM ADMADRES WHERE SEQ_ID = '" & Replace(strTemp, "'", "''") & "'"
		If gfncEnquiryRecordSet(strSQL, rsTemp, "") Then
			' Values come from the record rsTemp is positioned on after the enquiry.
			gsubSetValue(NAME, gfncGetValue(rsTemp.Fields("NAME"), ""), "")
			gsubSetValue(ADD_1, gfncGetValue(rsTemp.Fields("ADD_1"), ""), "")
			gsubSetValue(ADD_2, gfncGetValue(rsTemp.Fields("ADD_2"), ""), "")
			gsubSetValue(ADD_3, gfncGetValue(rsTemp.Fields("ADD_3"), ""), "")
			gsubSetValue(ADD_4, gfncGetValue(rsTemp.Fields("ADD_4"), ""), "")
			gsubSetValue(ADD_5, gfncGetValue(rsTemp.Fields("ADD_5"), ""), "")
			gsubSetValue(POST_CODE, gfncGetValue(rsTemp.Fields("POST_CODE"), ""), "")
			gsubSetValue(PHONE_OFFICE, gfncGetValue(rsTemp.Fields("PHONE_OFFICE"), ""), "")
			gsubSetValue(PHONE_HOME, gfncGetValue(rsTemp.Fields("PHONE_HOME"), ""), "")
			gsubSetValue(PHONE_FAX, gfncGetValue(rsTemp.Fields("PHONE_FAX"), ""), "")
			gsubSetValue(E_MAIL, gfncGetValue(rsTemp.Fields("E_MAIL"), ""), "")
			gsubSetValue(CONTACT_ID, gfncGetValue(rsTemp.Fields("CONTACT_ID"), ""), "")
		End If
		' Closes rsTemp whatever the enquiry returned. The empty-ID exit above returns before any
		' enquiry runs.
		gsubCloseRecordSet(rsTemp)
	End Sub

End Class
