' Maintains candidate rows in the PNLCAND table for the session's VARIATION_ID. It reads, inserts,
' edits and deletes them through a keyed argument string, records stage changes, fills in
' interview booking details, appoints a candidate onto an employee record, builds a candidate from
' an employee, copies or moves a candidate to another vacancy, and imports candidates from a text
' file. fncPreparePrimaryEntity builds the keyed SELECT and positions on the row or adds one;
' Transaction and SetInterviewDetails go through it. mstrVACANCY_ID and mstrSTAGE_ID are shared
' state that callers set before subSetInterviewDetails reads them. Other modules are opened by
' name with gfncOpenClass and called late-bound, which Option Strict Off permits.
Option Strict Off
Option Explicit On
Imports GarraRia
Imports GarraRia.HRClassFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' The ProgId registers this class for COM creation under that name.
''' </summary>
<System.Runtime.InteropServices.ProgId("GPPNLUO.Candidate")>
Public Class Candidate
	Implements GarraRia.IUpdateObject

	''' <summary>Opens the class on the desktop's environment (gfncOpenClass): True when it reaches the database.</summary>
	Public Function OpenObject(ByVal objEnvironment As Object) As Boolean
		' objEnvironment is not used; the result is whatever gfncOpenObject returns.
		Return HRClassFunctions.gfncOpenObject()
	End Function

	''' <summary>
	''' Vacancy of the candidate being worked on. subSetInterviewDetails reads it to key its
	''' PNLVACINT and PNLVACST lookups, so every caller sets it before calling.
	''' </summary>
	Private mstrVACANCY_ID As String
	''' <summary>
	''' Stage the candidate is at, or is being moved to. When it is empty, subSetInterviewDetails
	''' skips every lookup and writes blank interview fields.
	''' </summary>
	Private mstrSTAGE_ID As String
	
	Public Function fncPreparePrimaryEntity(ByRef strEntity As String, ByRef strVARIATION_ID As String, ByRef strVACANCY_ID As String, ByRef strSEQ_ID As String, ByRef strMode As String, ByRef rsPrimary As ADODB.Recordset) As Boolean
		' Purpose : Prepares an entity for maintenance
		'           (Assumes that the entity is comprised of a single record only)
		
		fncPreparePrimaryEntity = True
		' Any runtime error, including a failed query, jumps to Proc_Err, and the function returns
		' False.
		On Error GoTo Proc_Err
		
		strMode = UCase(Trim(strMode))
		' Any other mode, blank included, is treated as E (enquiry), so an unknown mode only
		' reads. For example "x" becomes E.
		If strMode <> "A" And strMode <> "D" And strMode <> "I" Then strMode = "E"
		
		'Force Uppercase
		strVACANCY_ID = UCase(RTrim(strVACANCY_ID))
		' The vacancy keeps leading spaces and loses only trailing ones, while SEQ_ID is trimmed
		' at both ends.
		strSEQ_ID = UCase(Trim(strSEQ_ID))
		
		' A blank variation falls back to the session's global VARIATION_ID, and the caller
		' receives that value through the ByRef argument.
		If strVARIATION_ID = vbNullString Then strVARIATION_ID = GarraRia.HRGlobalVariables.VARIATION_ID
		'Must have a seq_id
		If strMode = "I" Or strSEQ_ID = vbNullString Then
			strSEQ_ID = "0000000000"
		End If
		
		'Get the key.
		rsPrimary = New ADODB.Recordset
		Dim strSQL As String
		' Each value passes through fncSQLText before it is placed in a quoted literal, so an
		' embedded quote is doubled.
		strSQL = "select * from " & strEntity & " where VARIATION_ID = " & "'" & fncSQLText(strVARIATION_ID) & "'"
		' When the vacancy is blank, VACANCY_ID is left out of the filter, and the row is matched
		' on variation and SEQ_ID alone.
		If strVACANCY_ID <> vbNullString Then strSQL = strSQL & " and VACANCY_ID = " & "'" & fncSQLText(strVACANCY_ID) & "'"
		' The defaulting above means strSEQ_ID is never blank here, so this branch always runs.
		If strSEQ_ID <> vbNullString Then
			Dim strVal As String
			strVal = "'"
			' Entities that gfncNumericSEQ_ID reports as numeric get an unquoted id. For example,
			' 42 becomes SEQ_ID = 42 for such an entity and SEQ_ID = '42' otherwise.
			If HRGlobalDefinitions.gfncNumericSEQ_ID(strEntity) Then strVal = ""
			' For a numeric-key entity, a non-numeric id is treated as a failure and returns False
			' before any query is run.
			If strVal = "" And Not IsNumeric(strSEQ_ID) Then GoTo Proc_Err
			strSQL = strSQL & " and SEQ_ID = " & strVal & fncSQLText(strSEQ_ID) & strVal
		End If
		
		' E mode reads through gfncEnquiryRecordSet, filling rsPrimary in place.
		If strMode = "E" Then
			HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsPrimary)
		Else 
			rsPrimary = HRDataFunctions.rsDataMnt(strSQL).Clone(ADODB.LockTypeEnum.adLockUnspecified)
		End If
		
		If strMode = "I" Then
			strSEQ_ID = HRDataFunctions.SEQ_ID(strEntity, "EVENT")
			rsPrimary.AddNew()
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("VARIATION_ID"), strVARIATION_ID)
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("VACANCY_ID"), strVACANCY_ID)
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("SEQ_ID"), strSEQ_ID)
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("U_VERSION"), "!")
			
			Exit Function
		End If
		
		' For modes A, D and E, a match leaves the cursor on the first row and returns True. No
		' match falls through into Proc_Err and returns False.
		If rsPrimary.RecordCount > 0 Then
			rsPrimary.MoveFirst()
			Exit Function
		End If
		
Proc_Err: 
		fncPreparePrimaryEntity = False
		Exit Function
	End Function
	
	
	''' <summary>
	''' The PNLCAND update: MODE "E" reads the candidate into strData, "I" and "A" write the fields
	''' named below, "D" deletes the row. The new or kept SEQ_ID comes back in strData.
	''' </summary>
	Public Function Transaction(ByRef strData As String) As Boolean Implements GarraRia.IUpdateObject.Transaction
		' The entity is fixed, and strData serves as both the request and the reply.
		Dim strEntity As String = "PNLCAND"
		Dim strVARIATION_ID As String = gfncGetArgument(strData, "VARIATION_ID")
		Dim strVACANCY_ID As String = gfncGetArgument(strData, "VACANCY_ID")
		Dim strSEQ_ID As String = gfncGetArgument(strData, "SEQ_ID")
		Dim strMode As String = gfncGetArgument(strData, "MODE")
		Dim rsPrimary As ADODB.Recordset = Nothing
		' Date columns, padded with spaces at both ends. A field counts as a date only when " NAME
		' " occurs in the list. The padding stops a search for " DATE " from matching inside "
		' INT_DATE ". Date fields use dd/MM/yyyy in both directions.
		Dim strDates As String = " CAN_DOB DATE_APP_REC DATE_INV_INT DATE_REJ_SENT INT_DATE "
		' The fields read and written, in this order. Keys in strData that are not in this list
		' are never written to the row. EMP_ID and NOTE_ID are returned by an enquiry but never
		' written from strData.
		Dim strFields() As String = Split("CAN_TITLE CAN_FORENAME CAN_INITS CAN_SURNAME ADD_1 ADD_2 ADD_3 ADD_4 ADD_5 POST_CODE PHONE_HOME PHONE_OFFICE PHONE_FAX E_MAIL REFERENCE_ID NI_NUMBER CAN_DOB SEX_ID MARITAL_STATUS NATIONALITY_ID ETHORIG_ID COLOUR_ID AGE_BAND_ID REG_DIS REC_SOURCE_ID STAGE_ID DATE_APP_REC DATE_INV_INT DATE_REJ_SENT INT_DATE INT_START_TIME INT_END_TIME INT_INTERVIEW_ID INT_LOC_NAME INT_LOC_ADD_1 INT_LOC_ADD_2 INT_LOC_ADD_3 INT_LOC_ADD_4 INT_LOC_ADD_5 INT_LOC_POST_CODE", " ")
		
		' Returns False at once if gfncConnection fails for this request, before any recordset is
		' opened.
		If Not HRClassFunctions.gfncConnection(strData) Then Return False
		' On failure an ERROR argument is added to strData. When the caller also passed ERRORS=Y,
		' the same message goes to gsubError.
		If Not fncPreparePrimaryEntity(strEntity, strVARIATION_ID, strVACANCY_ID, strSEQ_ID, strMode, rsPrimary) Then
			gsubAddArgument(strData, "ERROR", "Unable to locate the candidate record.")
			If gfncGetArgument(strData, "ERRORS") = "Y" Then gsubError("Unable to locate the candidate record.", True)
			Return False
		End If
		
		' An enquiry rebuilds strData from scratch, so MODE and any other request keys are gone on
		' return. The keys returned are the normalised ones. CopyCandidateDetails depends on this
		' when it reuses the string for an insert.
		If strMode = "E" Then
			strData = ""
			gsubAddArgument(strData, "VARIATION_ID", strVARIATION_ID)
			gsubAddArgument(strData, "VACANCY_ID", strVACANCY_ID)
			gsubAddArgument(strData, "SEQ_ID", strSEQ_ID)
			For Each strField As String In strFields
				' Date columns are formatted as dd/MM/yyyy; every other column is read with an
				' empty format.
				gsubAddArgument(strData, strField, CStr(HRDataFunctions.gfncGetValue(rsPrimary.Fields(strField), If(InStr(strDates, " " & strField & " ") > 0, "dd/MM/yyyy", ""))))
			Next
			gsubAddArgument(strData, "EMP_ID", CStr(HRDataFunctions.gfncGetValue(rsPrimary.Fields("EMP_ID"))))
			gsubAddArgument(strData, "NOTE_ID", CStr(HRDataFunctions.gfncGetValue(rsPrimary.Fields("NOTE_ID"))))
		Else
			' Delete skips the field copy. For edit, add and insert, every listed field is written
			' from strData whether or not the request names it. A partial request therefore sets
			' each missing field to whatever gfncGetArgument returns for an absent key.
			If strMode <> "D" Then
				For Each strField As String In strFields
					HRDataFunctions.gsubSetValue(rsPrimary.Fields(strField), gfncGetArgument(strData, strField), If(InStr(strDates, " " & strField & " ") > 0, "dd/MM/yyyy", ""))
				Next
			End If
			' gsubUpdatePrimaryEntity applies the mode to the row. SEQ_ID is then added to
			' strData; for insert it carries the id allocated in fncPreparePrimaryEntity.
			gsubUpdatePrimaryEntity(strEntity, strMode, rsPrimary)
			gsubAddArgument(strData, "SEQ_ID", strSEQ_ID)
		End If
		HRDataFunctions.gsubCloseRecordSet(rsPrimary)
		Return True
	End Function
	
	''' <summary>
	''' Recomputes the interview fields of every PNLCAND row in the current variation. It first
	''' lists the keys, then reopens each row for update by VACANCY_ID and SEQ_ID. It sets the
	''' shared vacancy and stage from that row and lets subSetInterviewDetails fill the fields
	''' before saving. Nothing happens if the key enquiry returns False.
	''' </summary>
	Public Sub ReviewInterviewDetails()
		Dim strSQL As String
		Dim rsPNLCAND As New ADODB.Recordset
		Dim rsPNLCANDDETS As New ADODB.Recordset
		
		
		strSQL = "select VACANCY_ID, SEQ_ID from PNLCAND where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "'"
		If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsPNLCAND) Then
			
			Do While Not rsPNLCAND.EOF
				Me.mstrVACANCY_ID = HRDataFunctions.gfncGetValue(rsPNLCAND.Fields("VACANCY_ID"))
				
				Dim strSEQ_ID As String
				
				strSEQ_ID = HRDataFunctions.gfncGetValue(rsPNLCAND.Fields("SEQ_ID"))
				
				
				' SEQ_ID is placed in this SQL unquoted, exactly as read from the key list.
				strSQL = "select * from PNLCAND where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(mstrVACANCY_ID) & "' and SEQ_ID = " & strSEQ_ID
				rsPNLCANDDETS = HRDataFunctions.rsDataMnt(strSQL)
				' A row no longer found under its key is skipped. Otherwise the stage is taken
				' from the row itself, so the booking is looked up for the stage the candidate is
				' at.
				If rsPNLCANDDETS.RecordCount > 0 Then
					rsPNLCANDDETS.MoveFirst()
					
					Me.mstrSTAGE_ID = HRDataFunctions.gfncGetValue(rsPNLCANDDETS.Fields("STAGE_ID"))
					
					Call Me.subSetInterviewDetails(rsPNLCANDDETS)
					' The row is saved with Update directly on the recordset, not through
					' gsubUpdatePrimaryEntity as Transaction does. The per-row recordset is closed
					' right after.
					rsPNLCANDDETS.Update()
					
				End If
				Call HRDataFunctions.gsubCloseRecordSet(rsPNLCANDDETS)
				
				rsPNLCAND.MoveNext()
				
			Loop 
			
		End If
		
		Call HRDataFunctions.gsubCloseRecordSet(rsPNLCAND)
		
	End Sub
	
	''' <summary>
	''' Refreshes the interview fields of the one candidate named in strArgs by VARIATION_ID,
	''' VACANCY_ID and SEQ_ID. The caller's rsPrimary is replaced by the prepared recordset, which
	''' is then saved and closed.
	''' </summary>
	Public Sub SetInterviewDetails(ByRef strArgs As String, ByRef rsPrimary As ADODB.Recordset)
		Dim strEntity As String
		Dim strVARIATION_ID As String
		Dim strMode As String
		Dim strSEQ_ID As String
		
		strEntity = "PNLCAND"
		strVARIATION_ID = HRGlobalFunctions.gfncGetArgument(strArgs, "VARIATION_ID")
		mstrVACANCY_ID = HRGlobalFunctions.gfncGetArgument(strArgs, "VACANCY_ID")
		strSEQ_ID = HRGlobalFunctions.gfncGetArgument(strArgs, "SEQ_ID")
		
		' A mode opens an existing row for change. If no row exists, fncPreparePrimaryEntity
		' returns False, and the sub does nothing and reports nothing.
		strMode = "A"
		
		' mstrVACANCY_ID is passed by reference, so it comes back upper-cased and right-trimmed
		' before subSetInterviewDetails uses it. A blank VARIATION_ID falls back to the global one
		' for this lookup. subSetInterviewDetails itself always uses the global variation.
		If fncPreparePrimaryEntity(strEntity, strVARIATION_ID, mstrVACANCY_ID, strSEQ_ID, strMode, rsPrimary) Then
			
			mstrSTAGE_ID = HRDataFunctions.gfncGetValue(rsPrimary.Fields("STAGE_ID"))
			
			Call subSetInterviewDetails(rsPrimary)
			
			gsubUpdatePrimaryEntity(strEntity, strMode, rsPrimary)
			
			Call HRDataFunctions.gsubCloseRecordSet(rsPrimary)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Fills the INT_ columns of rsPrimary's current row from the interview booking for
	''' mstrVACANCY_ID, the row's SEQ_ID and mstrSTAGE_ID. The lookups chain: PNLVACINT gives
	''' location, date, slot and interview; PNLVACST gives the stage's template; PNLISLOT gives the
	''' slot times; and PNLLOCS plus an ADDRESS object give the location address. The row is not
	''' saved here; each caller saves it. Exceptions are caught and passed to gsubError with a
	''' prefixed message.
	''' </summary>
	Private Sub subSetInterviewDetails(ByRef rsPrimary As ADODB.Recordset)
		
		Dim strSQL As String
		Dim strSQLTemplate As String
		Dim strInt_Location_Id As String
		Dim objLOC As Object
		Dim strInt_Templ_ID As String
		Dim strInt_Date As String
		Dim strInt_interview_ID As String
		Dim shrSLOT_ID As Short
		Dim strSlot_Start_Time As String
		Dim strSlot_End_Time As String
		Dim strLOC_Name As String
		Dim strLOC_Address_1 As String
		Dim strLOC_Address_2 As String
		Dim strLOC_Address_3 As String
		Dim strLOC_Address_4 As String
		Dim strLOC_Address_5 As String
		Dim strLOC_Postcode As String
		
		Try
			
			' Every value starts blank and the slot starts at 0. A missing stage or booking
			' therefore writes blanks rather than leaving an earlier interview in the row.
			strInt_Location_Id = ""
			objLOC = Nothing
			strInt_Templ_ID = ""
			strInt_Date = ""
			shrSLOT_ID = 0
			strSlot_Start_Time = ""
			strInt_interview_ID = ""
			strLOC_Name = ""
			strLOC_Address_1 = ""
			strLOC_Address_2 = ""
			strLOC_Address_3 = ""
			strLOC_Address_4 = ""
			strLOC_Address_5 = ""
			strLOC_Postcode = ""
			strSlot_End_Time = ""
			
			
			If mstrSTAGE_ID <> String.Empty Then
				' One PNLVACINT query template keyed on vacancy, stage and CANDIDATE_ID;
				' <FIELD_NAME> is replaced for each column read below. CANDIDATE_ID is compared
				' with Val of the row's SEQ_ID, so an id of 0000000042 is matched as 42.
				strSQLTemplate = "select <FIELD_NAME> from PNLVACINT where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(mstrVACANCY_ID) & "' and CANDIDATE_ID = " & Val(HRDataFunctions.gfncGetValue(rsPrimary.Fields("SEQ_ID"))) & " and STAGE_ID = '" & fncSQLText(mstrSTAGE_ID) & "'"
				
				' The placeholder is replaced without regard to case. The other columns are read
				' only when strDataExists reports Y for a booking row, and each column costs its
				' own query against the same key.
				strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "LOCATION_ID", , , CompareMethod.Text)
				If HRDataFunctions.strDataExists(strSQL) = "Y" Then
					strInt_Location_Id = HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
					strInt_Location_Id = UCase(Trim(strInt_Location_Id))
					
					strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "IV_DATE", , , CompareMethod.Text)
					strInt_Date = HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
					
					strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "SLOT_ID", , , CompareMethod.Text)
					' Under Option Strict Off the result is converted implicitly to Short. A value
					' that does not convert throws, and the Catch below handles it.
					shrSLOT_ID = HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
					
					strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "INTERVIEW_ID", , , CompareMethod.Text)
					strInt_interview_ID = HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
					strInt_interview_ID = UCase(Trim(strInt_interview_ID))
					' The template comes from the vacancy's stage record in PNLVACST, not from the
					' booking. Without a template both slot times stay blank.
					strSQL = "select TEMPLATE_ID from PNLVACST where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(mstrVACANCY_ID) & "' and STAGE_ID = '" & fncSQLText(mstrSTAGE_ID) & "'"
					strInt_Templ_ID = HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
					
					strInt_Templ_ID = UCase(Trim(strInt_Templ_ID))
					If strInt_Templ_ID <> "" Then
						' The booked slot number is matched against PNLISLOT's SEQ_ID under that
						' template. The times are read with HH:MM passed as the format.
						strSQLTemplate = "select <FIELD_NAME> from PNLISLOT where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and TEMPLATE_ID = '" & fncSQLText(strInt_Templ_ID) & "' and SEQ_ID = " & shrSLOT_ID
						strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "START_TIME", , , CompareMethod.Text)
						strSlot_Start_Time = HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "HH:MM")
						strSQL = Replace(strSQLTemplate, "<FIELD_NAME>", "END_TIME", , , CompareMethod.Text)
						strSlot_End_Time = HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "HH:MM")
					End If
					
					If strInt_Location_Id <> "" Then
						
						Dim strADD_ID As String
						' The location's address id is read from PNLLOCS by CODE_ID. A location
						' without one leaves the name and address fields blank.
						strADD_ID = HRDataFunctions.gfncGetDataItem("PNLLOCS", strInt_Location_Id, "ADD_ID", "CODE_ID")
						If strADD_ID <> "" Then
							' If the ADDRESS object cannot be opened, the name and address stay
							' blank. objLOC is released in either case.
							If gfncOpenClass("ADDRESS", objLOC) Then
								strLOC_Name = objLOC.GetDataItem(strADD_ID, "NAME")
								strLOC_Address_1 = objLOC.GetDataItem(strADD_ID, "ADD_1")
								strLOC_Address_2 = objLOC.GetDataItem(strADD_ID, "ADD_2")
								strLOC_Address_3 = objLOC.GetDataItem(strADD_ID, "ADD_3")
								strLOC_Address_4 = objLOC.GetDataItem(strADD_ID, "ADD_4")
								strLOC_Address_5 = objLOC.GetDataItem(strADD_ID, "ADD_5")
								strLOC_Postcode = objLOC.GetDataItem(strADD_ID, "POST_CODE")
							End If
							
							objLOC = Nothing
							
						End If
						
					End If
					
				End If
				
			End If
			
			
			' Unless an exception intervenes first, all fourteen INT_ columns are written,
			' including blanks, whether or not the lookups found anything.
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_TEMPLATE_ID"), strInt_Templ_ID)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_SLOT_ID"), shrSLOT_ID)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_DATE"), strInt_Date)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_START_TIME"), strSlot_Start_Time)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_END_TIME"), strSlot_End_Time)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_INTERVIEW_ID"), strInt_interview_ID)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOCATION_ID"), strInt_Location_Id)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_NAME"), strLOC_Name)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_ADD_1"), strLOC_Address_1)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_ADD_2"), strLOC_Address_2)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_ADD_3"), strLOC_Address_3)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_ADD_4"), strLOC_Address_4)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_ADD_5"), strLOC_Address_5)
			
			HRDataFunctions.gsubSetValue(rsPrimary.Fields("INT_LOC_POST_CODE"), strLOC_Postcode)
			
		Catch objException As Exception
			HRGlobalFunctions.gsubError("Unable to set the interview details. " & objException.Message)
		End Try
		
	End Sub
	
	''' <summary>
	''' Moves candidates of one vacancy to NEW_STAGE_ID and returns True if at least one row
	''' changed. With CHANGE=STAGE it moves every candidate currently at STAGE_ID, or every one with
	''' no stage when STAGE_ID is blank. Otherwise it moves only candidate CAND_ID, or all stageless
	''' candidates if CAND_ID is also blank. Each move first writes a PNLCANDPR history row, then
	''' sets the new stage and refreshes the interview fields.
	''' </summary>
	Public Function StageChange(ByRef strData As String) As Boolean
		
		Dim rsCandidates As New ADODB.Recordset
		Dim bAnyChanged As Boolean
		Dim strSQL As String
		Dim strTodayDB As String
		Dim strTime As String
		
		bAnyChanged = False
		
		' A blank vacancy or a blank new stage returns False without touching data. Both values go
		' into the shared fields because subSetInterviewDetails reads them for every candidate
		' moved.
		mstrVACANCY_ID = gfncGetArgument(strData, "VACANCY_ID")
		mstrVACANCY_ID = UCase(RTrim(mstrVACANCY_ID))
		If mstrVACANCY_ID <> vbNullString Then
			
			mstrSTAGE_ID = gfncGetArgument(strData, "NEW_STAGE_ID")
			mstrSTAGE_ID = UCase(RTrim(mstrSTAGE_ID))
			If mstrSTAGE_ID <> vbNullString Then
				
				Dim strCAND_ID, strInputType As String
				strCAND_ID = ""
				strInputType = ""
				Dim strTO_STAGE_NAME As String
				' The new stage's description is looked up once and used as SUMMARY on every
				' history row this call writes.
				strTO_STAGE_NAME = HRDataFunctions.gfncDescription("PNLCANDPR", "TO_STAGE_ID", mstrSTAGE_ID, True, "")
				
				If gfncGetArgument(strData, "CHANGE") = "STAGE" Then
					strInputType = gfncGetArgument(strData, "STAGE_ID")
				Else
					strCAND_ID = gfncGetArgument(strData, "CAND_ID")
				End If
				
				strSQL = "select * from PNLVACANT where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and CODE_ID = '" & fncSQLText(mstrVACANCY_ID) & "'"
				
				' A missing vacancy is reported through gsubError, and the function returns False.
				If HRDataFunctions.strDataExists(strSQL) = "N" Then
					
					HRGlobalFunctions.gsubError("Unable to locate the Vacancy record.")
				Else
					
					strSQL = "select * from PNLCAND where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(mstrVACANCY_ID) & "'"
					If strCAND_ID <> vbNullString Then
						' A single candidate is chosen by a quoted SEQ_ID, whatever stage it is at
						' now.
						strSQL = strSQL & " and SEQ_ID = '" & fncSQLText(strCAND_ID) & "'"
					ElseIf strInputType = vbNullString Then 
						' gfncSQLNull builds the condition that matches a STAGE_ID with no value.
						strSQL = strSQL & " and " & HRGlobalFunctions.gfncSQLNull("STAGE_ID", "=")
					Else 
						strSQL = strSQL & " and STAGE_ID = '" & fncSQLText(strInputType) & "'"
					End If
					
					
					rsCandidates = HRDataFunctions.rsDataMnt(strSQL)
					With rsCandidates
						If .RecordCount > 0 Then
							.MoveFirst()
							Do While Not .EOF
								' strInputType and strCAND_ID are reused for each row to hold that
								' row's current stage and id. They become FROM_STAGE_ID and
								' CAND_ID in the history row.
								strInputType = HRDataFunctions.gfncGetValue(rsCandidates.Fields("STAGE_ID"))
								strCAND_ID = HRDataFunctions.gfncGetValue(rsCandidates.Fields("SEQ_ID"))
								
								' Date and time are taken again for each candidate and converted
								' by gfncDateToDB and gfncTimeToDB.
								strTodayDB = CStr(Today)
								strTodayDB = HRDataFunctions.gfncDateToDB(strTodayDB)
								
								strTime = CStr(Now)
								strTime = HRDataFunctions.gfncTimeToDB(strTime)
								
								' The condition 1=0 is never true, so this yields an empty
								' recordset with PNLCANDPR's columns to add the history row to.
								strSQL = "select * from PNLCANDPR where 1=0"
								
								With HRDataFunctions.rsDataMnt(strSQL)
									
									.AddNew()
									HRDataFunctions.gsubSetValue(.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID)
									HRDataFunctions.gsubSetValue(.Fields("VACANCY_ID"), mstrVACANCY_ID)
									HRDataFunctions.gsubSetValue(.Fields("CAND_ID"), strCAND_ID)
									HRDataFunctions.gsubSetValue(.Fields("SEQ_ID"), HRDataFunctions.SEQ_ID("PNLCANDPR", "EVENT"))
									HRDataFunctions.gsubSetValue(.Fields("U_VERSION"), "!")
									HRDataFunctions.gsubSetValue(.Fields("FROM_STAGE_ID"), strInputType)
									HRDataFunctions.gsubSetValue(.Fields("TO_STAGE_ID"), mstrSTAGE_ID)
									HRDataFunctions.gsubSetValue(.Fields("USER_ID"), GarraRia.HRGlobalVariables.USER_ID)
									HRDataFunctions.gsubSetValue(.Fields("aud_date"), strTodayDB)
									HRDataFunctions.gsubSetValue(.Fields("aud_time"), strTime)
									HRDataFunctions.gsubSetValue(.Fields("SUMMARY"), strTO_STAGE_NAME)
									.Update()
								End With
								
								' The stage is set before subSetInterviewDetails runs, so the
								' booking lookup uses the new stage and not the old one.
								HRDataFunctions.gsubSetValue(rsCandidates.Fields("STAGE_ID"), mstrSTAGE_ID)
								Call subSetInterviewDetails(rsCandidates)
								' The inner With has ended, so this Update and MoveNext act on
								' rsCandidates and save the candidate row.
								.Update()
								.MoveNext()
								bAnyChanged = True
							Loop 
						End If
					End With
					rsCandidates = Nothing
				End If
			End If
		End If
		
		
		StageChange = bAnyChanged
		
		
	End Function
	
	''' <summary>
	''' Turns candidate SEQ_ID of VACANCY_ID into an employee. It copies personal details onto the
	''' employee master and adds a history record, or sets the posting straight on the master. It
	''' also writes equality details, copies qualifications for a new employee, links notes, and
	''' finally stores the employee id on the candidate. The employee is the candidate's
	''' EXISTING_EMP_ID when set, otherwise EMP_ID from strData. Returns True only after that whole
	''' sequence has run.
	''' </summary>
	Public Function Appoint(ByRef strData As String) As Boolean
		
		Dim objEMPMAST As Object
		Dim rsCandidates As New ADODB.Recordset
		Dim rsCandidateAqu As New ADODB.Recordset
		Dim rsVacanciesFull As New ADODB.Recordset
		Dim strSQL As String
		Dim strVacId As String
		Dim intSeqId As String
		Dim strEmpId As String
		Dim strCandEmpId As String
		Dim strValue As String
		Dim strno As String = ""
		Dim strstreet As String = ""
		Dim strdistrict As String = ""
		Dim strCity As String = ""
		Dim strcounty As String = ""
		Dim strcountry As String = ""
		Dim strPostCode As String = ""
		Dim strTel As String = ""
		Dim strFax As String = ""
		Dim strCero As String = ""
		Dim strRegion As String = ""
		Dim strCandEmailAddress As String = ""
		Dim objADDR As Object = Nothing
		Dim strCandNotesId As String
		Dim strCandEmpHistData As String
		Dim objEMPHST As Object
		Dim strCandEmpa75Data As String
		Dim strCandEmpMstData As String
		Dim strJob_Id As String
		Dim strLocId As String
		Dim strDeptId As String
		Dim strSalGrad As String
		Dim strFill_Date As String
		Dim strJob_Title As String
		Dim strSocId As String
		Dim strJobGrpId As String
		Dim strHrsPerWk As String
		Dim strAppointReasonID As String
		
		Dim strConTypeId As String
		Dim strConEmployId As String
		Dim strConEmpType As String
		Dim strConStartDate As String
		Dim strConEndDate As String
		Dim strPostRefId As String
		Dim strPayCatId As String
		Dim strScalePoint As String
		Dim strWteId As String
		Dim strWksPerYear As String
		Dim strWteFactor As String
		Dim strAnalysisId As String
		Dim strValidReqCodes As String
		Dim strEmpStatusId As String
		
		Appoint = False
		
		strVacId = gfncGetArgument(strData, "VACANCY_ID")
		intSeqId = gfncGetArgument(strData, "SEQ_ID")
		
		strEmpId = gfncGetArgument(strData, "EMP_ID")
		
		strValidReqCodes = gfncGetArgument(strData, "VALID_REQ_CODES")
		
		If IsDBNull(strVacId) Then strVacId = ""
		If IsDBNull(intSeqId) Then intSeqId = ""
		If IsDBNull(strEmpId) Then strEmpId = ""
		
		strVacId = UCase(RTrim(strVacId))
		intSeqId = UCase(RTrim(intSeqId))
		strEmpId = UCase(RTrim(strEmpId))
		
		' Both the vacancy and the candidate's SEQ_ID are required; otherwise the function returns
		' False with no message.
		If Not (strVacId = vbNullString Or intSeqId = vbNullString) Then
			
			strSQL = "select * from PNLVACANT where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and CODE_ID = '" & fncSQLText(strVacId) & "'"
			
			If Not HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsVacanciesFull) Then
				
				HRGlobalFunctions.gsubError("Unable to locate the Vacancy record.")
				
			Else
				
				' The candidate is opened through rsDataMnt so that EMP_ID can be saved on it at
				' the end.
				strSQL = "select * from PNLCAND where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(strVacId) & "'and SEQ_ID = '" & fncSQLText(intSeqId) & "'"
				rsCandidates = New ADODB.Recordset
				rsCandidates = HRDataFunctions.rsDataMnt(strSQL)
				
				If rsCandidates.RecordCount < 1 Then
					
					HRGlobalFunctions.gsubError("The Candidate record could not be located.")
					
				Else
					
					strCandEmpId = HRDataFunctions.gfncGetValue(rsCandidates.Fields("EMP_ID"))
					
					' A candidate whose EMP_ID is set has already been appointed. The call reports
					' this and returns False, so a repeat call does not write a second history
					' record or note link.
					If strCandEmpId <> vbNullString Then
						
						HRGlobalFunctions.gsubError("This candidate is already linked to an employee record.")
						
					Else
						
						' An internal candidate's EXISTING_EMP_ID, after gfncFormatEMP_ID,
						' overrides the EMP_ID argument. strCandEmpId stays set for the rest of
						' the method and marks the appointment as one for an existing employee. It
						' then picks the DEFPROREAS reason over DEFAPPREAS and skips copying
						' qualifications.
						strCandEmpId = HRDataFunctions.gfncGetValue(rsCandidates.Fields("EXISTING_EMP_ID"))
						strCandEmpId = gfncFormatEMP_ID(strCandEmpId)
						
						If strCandEmpId <> vbNullString Then
							strEmpId = strCandEmpId
						End If
						
						' If neither source gives an employee id, nothing is changed and False is
						' returned.
						If strEmpId <> vbNullString Then
							
							strJob_Id = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("JOB_ID"))
							strLocId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("LOC_ID"))
							strDeptId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("DEPT_ID"))
							strSalGrad = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("GRADE_ID"))
							strFill_Date = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("FILL_DATE"))
							strSocId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("SOC_ID"))
							strJobGrpId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("JOB_GROUP_ID"))
							strJob_Title = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("Description"))
							strAppointReasonID = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("REFERENCE_ID"))
							strHrsPerWk = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("HOURS"))
							strConTypeId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("CON_TYPE_ID"))
							strConEmpType = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("emp_type"))
							strConEmployId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("EMPLOY_ID"))
							strConStartDate = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("CON_START_DATE"))
							strConEndDate = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("CON_END_DATE"))
							strPostRefId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("POST_REF_ID"))
							strPayCatId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("PAY_CAT_ID"))
							strScalePoint = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("SCALE_POINT"))
							strWteId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("WTE_ID"))
							strWksPerYear = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("WEEKS_PER_YEAR"))
							strWteFactor = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("WTE_FACTOR"))
							strAnalysisId = HRDataFunctions.gfncGetValue(rsVacanciesFull.Fields("ANALYSIS_ID"))
							
							'----------------------------------------------------------------------------------------
							'Copy Details ... from canmast to empmast
							
							objEMPMAST = Nothing
							' The master is updated one column at a time through the late-bound
							' PNLEMPMST object keyed by strEmpId. If the object cannot be opened,
							' nothing is written and False is returned.
							If HRGlobalFunctions.gfncOpenClass("PNLEMPMST", objEMPMAST) Then
								
								objEMPMAST.UpdateDataItem(strEmpId, "FORENAME", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_FORENAME")))
								objEMPMAST.UpdateDataItem(strEmpId, "SURNAME", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_SURNAME")))
								objEMPMAST.UpdateDataItem(strEmpId, "INITIALS", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_INITS")))
								objEMPMAST.UpdateDataItem(strEmpId, "TITLE_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_TITLE")))
								
								' KNOWNAS is the forename, a space and the surname, so Ann and
								' Smith give Ann Smith.
								strValue = HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_FORENAME")) & " " & HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_SURNAME"))
								
								objEMPMAST.UpdateDataItem(strEmpId, "KNOWNAS", strValue)
								objEMPMAST.UpdateDataItem(strEmpId, "MARITAL_STATUS", HRDataFunctions.gfncGetValue(rsCandidates.Fields("MARITAL_STATUS")))
								objEMPMAST.UpdateDataItem(strEmpId, "NI_NUMBER", HRDataFunctions.gfncGetValue(rsCandidates.Fields("NI_NUMBER")))
								objEMPMAST.UpdateDataItem(strEmpId, "SEX_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("SEX_ID")))
								objEMPMAST.UpdateDataItem(strEmpId, "COLOUR_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("colour_id")))
								objEMPMAST.UpdateDataItem(strEmpId, "ETH_ORIG_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("ethorig_id")))
								objEMPMAST.UpdateDataItem(strEmpId, "AGE_BAND_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("age_band_id")))
								objEMPMAST.UpdateDataItem(strEmpId, "RELIGION_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("RELIGION_ID")))
								objEMPMAST.UpdateDataItem(strEmpId, "NATIONALITY_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("NATIONALITY_ID")))
								objEMPMAST.UpdateDataItem(strEmpId, "REC_METHOD_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("REC_METHOD_ID")))
								objEMPMAST.UpdateDataItem(strEmpId, "DATE_BIRTH", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_DOB")))
								objEMPMAST.UpdateDataItem(strEmpId, "DATE_START", strFill_Date)
								objEMPMAST.UpdateDataItem(strEmpId, "EMP_TYPE", strConEmpType)
								objEMPMAST.UpdateDataItem(strEmpId, "EMPLOY_ID", strConEmployId)
								objEMPMAST.UpdateDataItem(strEmpId, "CON_TYPE_ID", strConTypeId)
								' An employee whose STATUS_ID is L is switched to the PAY
								' DEFSTATUS parameter, provided that parameter is set. Any other
								' status is kept.
								If objEMPMAST.GetDataItem(strEmpId, "STATUS_ID") = "L" Then
									strEmpStatusId = HRDataFunctions.gGetParameter("", "PAY", "DEFSTATUS")
									
									strEmpStatusId = UCase(Trim(strEmpStatusId))
									If strEmpStatusId <> vbNullString Then
										objEMPMAST.UpdateDataItem(strEmpId, "STATUS_ID", strEmpStatusId)
									End If
								End If
								
								strValue = HRDataFunctions.gfncGetValue(rsCandidates.Fields("ADD_ID"))
								strValue = UCase(Trim(strValue))
								
								' HOME_ADD_ID is set even when blank, so a candidate without an
								' address clears the employee's.
								objEMPMAST.UpdateDataItem(strEmpId, "HOME_ADD_ID", strValue)
								
								If strValue <> vbNullString Then
									
									objADDR = Nothing
									If gfncOpenClass("ADDRESS", objADDR) Then
										' GetAddress fills the ByRef locals. Only the e-mail is
										' used, and it replaces EMAIL_ADD only when it is not
										' blank.
										objADDR.GetAddress(strValue, strno, strstreet, strdistrict, strCity, strcounty, strcountry, strPostCode, strTel, strFax, strCero, strRegion, strCandEmailAddress)
										
									End If
									objADDR = Nothing
									
									If strCandEmailAddress <> vbNullString Then
										objEMPMAST.UpdateDataItem(strEmpId, "EMAIL_ADD", strCandEmailAddress)
									End If
								End If
								
								
								If strJob_Id <> vbNullString Then
									objEMPHST = Nothing
									If gfncOpenClass("PNLEMPHST", objEMPHST) Then
										
										strCandEmpHistData = vbNullString
										gsubAddArgument(strCandEmpHistData, "MODE", "I")
										gsubAddArgument(strCandEmpHistData, "ERRORS", "Y")
										gsubAddArgument(strCandEmpHistData, "EMP_ID", strEmpId)
										gsubAddArgument(strCandEmpHistData, "DESCRIPTION", strJob_Title)
										gsubAddArgument(strCandEmpHistData, "REF_ID", strAppointReasonID)
										
										gsubAddArgument(strCandEmpHistData, "JOB_ID", strJob_Id)
										gsubAddArgument(strCandEmpHistData, "LOC_ID", strLocId)
										gsubAddArgument(strCandEmpHistData, "DEPT_ID", strDeptId)
										gsubAddArgument(strCandEmpHistData, "SAL_GRD_ID", strSalGrad)
										
										gsubAddArgument(strCandEmpHistData, "START_DATE", strFill_Date)
										gsubAddArgument(strCandEmpHistData, "SOC_ID", strSocId)
										gsubAddArgument(strCandEmpHistData, "JOB_GROUP_ID", strJobGrpId)
										gsubAddArgument(strCandEmpHistData, "HOURS_PER_WEEK", strHrsPerWk)
										
										gsubAddArgument(strCandEmpHistData, "CON_TYPE_ID", strConTypeId)
										gsubAddArgument(strCandEmpHistData, "EMPLOY_ID", strConEmployId)
										gsubAddArgument(strCandEmpHistData, "EMP_TYPE", strConEmpType)
										' A new starter gets the PNL DEFAPPREAS reason and an
										' existing employee gets DEFPROREAS. Both are trimmed and
										' upper-cased.
										If strCandEmpId = vbNullString Then
											'Appointment reason
											gsubAddArgument(strCandEmpHistData, "REASON_ID", UCase(Trim(HRDataFunctions.gGetParameter("", "PNL", "DEFAPPREAS"))))
										Else
											gsubAddArgument(strCandEmpHistData, "REASON_ID", UCase(Trim(HRDataFunctions.gGetParameter("", "PNL", "DEFPROREAS"))))
										End If
										
										gsubAddArgument(strCandEmpHistData, "CON_START_DATE", strConStartDate)
										gsubAddArgument(strCandEmpHistData, "CON_END_DATE", strConEndDate)
										gsubAddArgument(strCandEmpHistData, "POST_REF_ID", strPostRefId)
										gsubAddArgument(strCandEmpHistData, "PAY_CAT_ID", strPayCatId)
										gsubAddArgument(strCandEmpHistData, "SCALE_POINT", strScalePoint)
										gsubAddArgument(strCandEmpHistData, "WTE_ID", strWteId)
										gsubAddArgument(strCandEmpHistData, "HOURS_PER_WEEK", strHrsPerWk)
										gsubAddArgument(strCandEmpHistData, "JOB_FRACTION", strWksPerYear)
										gsubAddArgument(strCandEmpHistData, "WTE_FACTOR", strWteFactor)
										gsubAddArgument(strCandEmpHistData, "ANALYSIS_ID", strAnalysisId)
										
										' VALID_REQ_CODES is passed on unchanged from the caller's
										' strData.
										gsubAddArgument(strCandEmpHistData, "VALID_REQ_CODES", strValidReqCodes)
										
										objEMPHST.Transaction(strCandEmpHistData)
										
									End If
									
								Else
									
									objEMPMAST.UpdateDataItem(strEmpId, "LOC_ID", strLocId)
									objEMPMAST.UpdateDataItem(strEmpId, "DEPT_ID", strDeptId)
									objEMPMAST.UpdateDataItem(strEmpId, "SAL_GRD_ID", strSalGrad)
									
									objEMPMAST.UpdateDataItem(strEmpId, "DATE_START", strFill_Date)
									objEMPMAST.UpdateDataItem(strEmpId, "DATE_SERV_START", strFill_Date)
									
									
								End If
								
								' Now write a record to PNLEMPA75
								strCandEmpa75Data = vbNullString
								' objEMPHST is reused to hold the PNLEMPA75 object. The personal
								' and equality fields go to it as one I-mode transaction.
								If gfncOpenClass("PNLEMPA75", objEMPHST) Then
									gsubAddArgument(strCandEmpa75Data, "MODE", "I")
									gsubAddArgument(strCandEmpa75Data, "ERRORS", "Y")
									gsubAddArgument(strCandEmpa75Data, "EMP_ID", strEmpId)
									' just copy everything that needs to be copied from PNLCAND to PNLEMPA75
									gsubAddArgument(strCandEmpa75Data, "DATE_BIRTH", HRDataFunctions.gfncGetValue(rsCandidates.Fields("CAN_DOB")))
									gsubAddArgument(strCandEmpa75Data, "SEX_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("SEX_ID")))
									gsubAddArgument(strCandEmpa75Data, "MARITAL_STATUS", HRDataFunctions.gfncGetValue(rsCandidates.Fields("MARITAL_STATUS")))
									
									gsubAddArgument(strCandEmpa75Data, "NATIONALITY_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("NATIONALITY_ID")))
									gsubAddArgument(strCandEmpa75Data, "RELIGION_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("RELIGION_ID")))
									gsubAddArgument(strCandEmpa75Data, "REC_METHOD_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("REC_METHOD_ID")))
									gsubAddArgument(strCandEmpa75Data, "POLITICAL_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("POLITICAL_ID")))
									gsubAddArgument(strCandEmpa75Data, "RACIAL_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("RACIAL_ID")))
									gsubAddArgument(strCandEmpa75Data, "DISABILITY_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("DISABILITY_ID")))
									gsubAddArgument(strCandEmpa75Data, "DEPENDENTS_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("DEPENDENTS_ID")))
									gsubAddArgument(strCandEmpa75Data, "SEXUAL_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("SEXUAL_ID")))
									gsubAddArgument(strCandEmpa75Data, "REL_BELIEF_ID", HRDataFunctions.gfncGetValue(rsCandidates.Fields("rel_belief_id")))
									objEMPHST.Transaction(strCandEmpa75Data)
								End If
								
								strCandEmpMstData = vbNullString
								' Qualifications are copied only for a new employee, that is, when
								' no EXISTING_EMP_ID was found. Each PNLCANQUA row of this
								' candidate becomes a separate I-mode PNLEMPQUA transaction with a
								' blank SEQ_ID.
								If strCandEmpId = vbNullString Then
									strSQL = "select * from PNLCANQUA where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(strVacId) & "' and CAND_ID = '" & fncSQLText(intSeqId) & "'"
									
									If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsCandidateAqu) Then
										
										If gfncOpenClass("PNLEMPQUA", objEMPHST) Then
											Do While Not rsCandidateAqu.EOF
												
												strCandEmpMstData = vbNullString
												gsubAddArgument(strCandEmpMstData, "EMP_ID", strEmpId)
												gsubAddArgument(strCandEmpMstData, "SEQ_ID", "")
												gsubAddArgument(strCandEmpMstData, "MODE", "I")
												gsubAddArgument(strCandEmpMstData, "ERRORS", "Y")
												
												gsubAddArgument(strCandEmpMstData, "TYPE_ID", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("TYPE_ID")))
												gsubAddArgument(strCandEmpMstData, "ANALYSIS_ID", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("ANALYSIS_ID")))
												gsubAddArgument(strCandEmpMstData, "START_DATE", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("START_DATE")))
												gsubAddArgument(strCandEmpMstData, "TO_DATE", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("TO_DATE")))
												
												gsubAddArgument(strCandEmpMstData, "Q_SUBJECT", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("Q_SUBJECT")))
												gsubAddArgument(strCandEmpMstData, "Q_LOCATION", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("Q_LOCATION")))
												gsubAddArgument(strCandEmpMstData, "Q_GRADE", HRDataFunctions.gfncGetValue(rsCandidateAqu.Fields("Q_GRADE")))
												objEMPHST.Transaction(strCandEmpMstData)
												
												rsCandidateAqu.MoveNext()
												
											Loop 
											
										End If
										
									End If
									objEMPHST = Nothing
									
								End If
								
								'copy the Notes.
								
								strCandNotesId = HRDataFunctions.gfncGetValue(rsCandidates.Fields("NOTE_ID"))
								' A candidate with notes gets a PNLEMPNOTE row titled Recruitment
								' Notes that carries the same NOTE_ID. The note itself is linked,
								' not duplicated.
								If strCandNotesId <> vbNullString Then
									
									strSQL = "select * from PNLEMPNOTE where 1=0"
									
									With HRDataFunctions.rsDataMnt(strSQL)
										
										.AddNew()
										HRDataFunctions.gsubSetValue(.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID)
										HRDataFunctions.gsubSetValue(.Fields("EMP_ID"), strEmpId)
										HRDataFunctions.gsubSetValue(.Fields("SEQ_ID"), HRDataFunctions.SEQ_ID("PNLEMPNOTE", "EVENT"))
										HRDataFunctions.gsubSetValue(.Fields("NOTE_ID"), strCandNotesId)
										HRDataFunctions.gsubSetValue(.Fields("Title"), "Recruitment Notes")
										.Update()
										
									End With
									
								End If
								
								' EMP_ID is set last, and that is what the check near the start
								' uses to refuse a second appointment of this candidate.
								HRDataFunctions.gsubSetValue(rsCandidates.Fields("EMP_ID"), strEmpId)
								rsCandidates.Update()
								
								objEMPMAST = Nothing
								objEMPHST = Nothing
								Appoint = True
								
							End If
						End If
					End If
					
				End If
				
			End If
			
		End If
		
		
	End Function
	''' <summary>
	''' Creates a candidate for strVACANCY_ID from employee strEMP_ID. It adds a PNLCAND row with
	''' EXISTING_EMP_ID and the employee's personal details, then copies the employee's PNLEMPQUA
	''' rows to PNLCANQUA under the new candidate. A blank strSEQ_ID is allocated and returned
	''' through ByRef. Returns True once the PNLEMPMST object opened and the rows were written, even
	''' when the employee has no qualifications.
	''' </summary>
	Public Function GetHRRecordDetails(ByRef strVACANCY_ID As String, ByRef strSEQ_ID As String, ByRef strEMP_ID As String) As Boolean
		Dim rsVacanciesFull As New ADODB.Recordset
		Dim rsCandidates As New ADODB.Recordset
		Dim rsCandQua As New ADODB.Recordset
		Dim rsPersonal As New ADODB.Recordset
		Dim objEMPMAST As Object
		Dim strnoquali As String
		Dim strSQL As String
		
		GetHRRecordDetails = False
		
		If IsDBNull(strVACANCY_ID) Then strVACANCY_ID = ""
		If IsDBNull(strSEQ_ID) Then strSEQ_ID = ""
		If IsDBNull(strEMP_ID) Then strEMP_ID = ""
		
		strVACANCY_ID = UCase(RTrim(strVACANCY_ID))
		strSEQ_ID = UCase(RTrim(strSEQ_ID))
		strEMP_ID = UCase(RTrim(strEMP_ID))
		' A blank id is drawn from the EVENT sequence with an empty entity name, unlike
		' Transaction, which passes the table name.
		If strSEQ_ID = vbNullString Then strSEQ_ID = HRDataFunctions.SEQ_ID("", "EVENT")
		If strVACANCY_ID = vbNullString Or strSEQ_ID = vbNullString Or strEMP_ID = vbNullString Then
			Exit Function
		End If
		
		strSQL = "select * from PNLVACANT where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and CODE_ID = '" & fncSQLText(strVACANCY_ID) & "'"
		
		If Not HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsVacanciesFull) Then
			
			HRGlobalFunctions.gsubError("Unable to locate the Vacancy record.")
			
			Exit Function
			
		End If
		
		' The where 1=0 query gives an empty PNLCAND recordset used as a one-row buffer. Update is
		' called only inside the PNLEMPMST branch below.
		strSQL = "select * from PNLCAND where 1=0"
		
		rsCandidates = New ADODB.Recordset
		rsCandidates = HRDataFunctions.rsDataMnt(strSQL)
		
		rsCandidates.AddNew()
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID)
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("SEQ_ID"), strSEQ_ID)
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("VACANCY_ID"), strVACANCY_ID)
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("U_VERSION"), "!")
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("EXISTING_EMP_ID"), strEMP_ID)
		
		' (0 = 1) evaluates to False, so both REG_DIS and REL_DIS store gfncBooleanToDB's false
		' value.
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("REG_DIS"), HRDataFunctions.gfncBooleanToDB((0 = 1)))
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("REL_DIS"), HRDataFunctions.gfncBooleanToDB((0 = 1)))
		
		' Source, stage and notes start blank, so the new candidate enters the vacancy with no
		' stage.
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("REC_SOURCE_ID"), "")
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("STAGE_ID"), "")
		
		HRDataFunctions.gsubSetValue(rsCandidates.Fields("NOTE_ID"), "")
		
		
		objEMPMAST = Nothing
		If HRGlobalFunctions.gfncOpenClass("PNLEMPMST", objEMPMAST) Then
			
			Dim prsString As String
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "FORENAME")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("CAN_FORENAME"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "SURNAME")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("CAN_SURNAME"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "INITIALS")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("CAN_INITS"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "TITLE_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("CAN_TITLE"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "MARITAL_STATUS")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("MARITAL_STATUS"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "NI_NUMBER")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("NI_NUMBER"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "SEX_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("SEX_ID"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "COLOUR_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("colour_id"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "ETH_ORIG_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("ethorig_id"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "AGE_BAND_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("age_band_id"), prsString)
			
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "HOME_ADD_ID")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("ADD_ID"), prsString)
			
			prsString = objEMPMAST.GetDataItem(strEMP_ID, "DATE_BIRTH")
			HRDataFunctions.gsubSetValue(rsCandidates.Fields("CAN_DOB"), prsString)
			
			rsCandidates.Update()
			
			strSQL = "select * from PNLEMPQUA where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and EMP_ID = '" & fncSQLText(strEMP_ID) & "'"
			
			' All qualifications go into one empty PNLCANQUA recordset. ADO saves each pending row
			' when the next AddNew is called, and the Update after the loop saves the last.
			If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsPersonal) Then
				
				strSQL = "select * from PNLCANQUA where 1=0"
				rsCandQua = HRDataFunctions.rsDataMnt(strSQL)
				With rsCandQua
					Do While Not rsPersonal.EOF
						
						Dim strnoquali1 As String
						Dim strType As String
						Dim strDesc As String
						Dim strGrade As String
						Dim startdate As String
						Dim enddate As String
						Dim strNote As String
						Dim striddress As String
						
						strType = HRDataFunctions.gfncGetValue(rsPersonal.Fields("TYPE_ID"))
						
						strDesc = HRDataFunctions.gfncGetValue(rsPersonal.Fields("ANALYSIS_ID"))
						
						startdate = HRDataFunctions.gfncGetValue(rsPersonal.Fields("START_DATE"))
						
						enddate = HRDataFunctions.gfncGetValue(rsPersonal.Fields("TO_DATE"))
						
						strnoquali1 = HRDataFunctions.gfncGetValue(rsPersonal.Fields("Q_SUBJECT"))
						
						strnoquali = HRDataFunctions.gfncGetValue(rsPersonal.Fields("Q_LOCATION"))
						
						strGrade = HRDataFunctions.gfncGetValue(rsPersonal.Fields("Q_GRADE"))
						
						strNote = HRDataFunctions.gfncGetValue(rsPersonal.Fields("NOTE_ID"))
						
						striddress = HRDataFunctions.gfncGetValue(rsPersonal.Fields("ADD_ID"))
						
						.AddNew()
						
						HRDataFunctions.gsubSetValue(.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID)
						HRDataFunctions.gsubSetValue(.Fields("VACANCY_ID"), strVACANCY_ID)
						HRDataFunctions.gsubSetValue(.Fields("CAND_ID"), strSEQ_ID)
						' Each qualification takes a new EVENT id, and CAND_ID ties it to the
						' candidate's SEQ_ID.
						HRDataFunctions.gsubSetValue(.Fields("SEQ_ID"), HRDataFunctions.SEQ_ID("", "EVENT"))
						HRDataFunctions.gsubSetValue(.Fields("U_VERSION"), "!")
						HRDataFunctions.gsubSetValue(.Fields("TYPE_ID"), strType)
						HRDataFunctions.gsubSetValue(.Fields("ANALYSIS_ID"), strDesc)
						HRDataFunctions.gsubSetValue(.Fields("START_DATE"), startdate)
						HRDataFunctions.gsubSetValue(.Fields("TO_DATE"), enddate)
						HRDataFunctions.gsubSetValue(.Fields("Q_SUBJECT"), strnoquali1)
						HRDataFunctions.gsubSetValue(.Fields("Q_LOCATION"), strnoquali)
						HRDataFunctions.gsubSetValue(.Fields("Q_GRADE"), strGrade)
						HRDataFunctions.gsubSetValue(.Fields("NOTE_ID"), strNote)
						HRDataFunctions.gsubSetValue(.Fields("ADD_ID"), striddress)
						
						rsPersonal.MoveNext()
					Loop 
					.Update()
				End With
				
			End If
			
			
			objEMPMAST = Nothing
			Call gsubCloseRecordSet(rsCandQua)
			Call gsubCloseRecordSet(rsPersonal)
			
			GetHRRecordDetails = True
			
		End If
		
	End Function
	''' <summary>
	''' Needs the target vacancy and the source sequence id. A blank source vacancy is looked up
	''' from the sequence id, and the function returns False if none is found. blnMove removes the
	''' source afterwards; blnAttachs carries its attachments to the new candidate.
	''' </summary>
	Public Function CopyCandidateDetails(ByRef strFromVACANCY_ID As String, ByRef strFromSEQ_ID As String, ByRef strToVACANCY_ID As String, ByRef strToSEQ_ID As String, Optional ByRef blnMove As Boolean = False, Optional ByRef blnAttachs As Boolean = False) As Boolean
		Dim strnoquali1 As String
		Dim strnoquali As String
		Dim strType As String
		Dim strDesc As String
		Dim strGrade As String
		Dim startdate As String
		Dim enddate As String
		Dim strNote As String
		Dim striddress As String
		
		Dim rsCandidates As New ADODB.Recordset
		Dim rsCandidates1 As New ADODB.Recordset
		Dim objCand As Object = Nothing
		Dim strSQL As String
		
		CopyCandidateDetails = False
		
		If IsDBNull(strFromVACANCY_ID) Then strFromVACANCY_ID = ""
		If IsDBNull(strFromSEQ_ID) Then strFromSEQ_ID = ""
		If IsDBNull(strToVACANCY_ID) Then strToVACANCY_ID = ""
		If IsDBNull(strToSEQ_ID) Then strToSEQ_ID = ""
		
		strFromVACANCY_ID = UCase(RTrim(strFromVACANCY_ID))
		strFromSEQ_ID = UCase(RTrim(strFromSEQ_ID))
		strToVACANCY_ID = UCase(RTrim(strToVACANCY_ID))
		strToSEQ_ID = UCase(RTrim(strToSEQ_ID))
		
		If strToVACANCY_ID = vbNullString Or strFromSEQ_ID = vbNullString Then Exit Function 'Must have a To Vacancy and From Seq_Id
		
		If strFromVACANCY_ID = vbNullString Then
			' A blank source vacancy is looked up from the SEQ_ID alone within the variation.
			strFromVACANCY_ID = HRDataFunctions.gfncGetDataItemFromSQL("select VACANCY_ID from PNLCAND where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and SEQ_ID = '" & fncSQLText(strFromSEQ_ID) & "'")
			If strFromVACANCY_ID = vbNullString Then Exit Function
		End If
		
		If HRGlobalFunctions.gfncOpenClass("PNLCAND", objCand) Then
			Dim arg As String
			
			arg = vbNullString
			gsubAddArgument(arg, "MODE", "E")
			gsubAddArgument(arg, "VARIATION_ID", GarraRia.HRGlobalVariables.VARIATION_ID)
			gsubAddArgument(arg, "VACANCY_ID", strFromVACANCY_ID)
			gsubAddArgument(arg, "SEQ_ID", strFromSEQ_ID)
			
			' Not binds looser than =, so this reads Not (result = False) and is simply a test for
			' True.
			If Not objCand.Transaction(arg) = False Then
				
				gsubAddArgument(arg, "MODE", "I")
				gsubAddArgument(arg, "VACANCY_ID", strToVACANCY_ID)
				gsubAddArgument(arg, "SEQ_ID", strToSEQ_ID)
				gsubAddArgument(arg, "STAGE_ID", "")
				gsubAddArgument(arg, "TOT_ATT_SCORE", CStr(0))
				gsubAddArgument(arg, "MAT_ATT_SCORE", CStr(0))
				gsubAddArgument(arg, "EMP_ID", "")
				gsubAddArgument(arg, "DATE_APP_REC", "")
				
				' The additional Interview Fields
				gsubAddArgument(arg, "DATE_INV_INT", "")
				gsubAddArgument(arg, "DATE_REJ_SENT", "")
				gsubAddArgument(arg, "INT_TEMPLATE_ID", "")
				gsubAddArgument(arg, "INT_SLOT_ID", "")
				gsubAddArgument(arg, "INT_DATE", "")
				gsubAddArgument(arg, "INT_START_TIME", "")
				gsubAddArgument(arg, "INT_END_TIME", "")
				gsubAddArgument(arg, "INT_INTERVIEW_ID", "")
				gsubAddArgument(arg, "INT_LOCATION_ID", "")
				gsubAddArgument(arg, "INT_LOC_NAME", "")
				gsubAddArgument(arg, "INT_LOC_ADD_1", "")
				gsubAddArgument(arg, "INT_LOC_ADD_2", "")
				gsubAddArgument(arg, "INT_LOC_ADD_3", "")
				gsubAddArgument(arg, "INT_LOC_ADD_4", "")
				gsubAddArgument(arg, "INT_LOC_ADD_5", "")
				gsubAddArgument(arg, "INT_LOC_POST_CODE", "")
				
				If Not objCand.Transaction(arg) = False Then
					' The new candidate's id replaces strToSEQ_ID, which reaches the caller
					' through ByRef. The qualification rows and attachments below use it.
					strToSEQ_ID = HRGlobalFunctions.gfncGetArgument(arg, "SEQ_ID")
					
					' Source qualifications are found by vacancy and CAND_ID. As in
					' GetHRRecordDetails, each AddNew saves the pending row, and the final Update
					' saves the last.
					strSQL = "select * from PNLCANQUA where VARIATION_ID = '" & GarraRia.HRGlobalVariables.VARIATION_ID & "' and VACANCY_ID = '" & fncSQLText(strFromVACANCY_ID) & "' and CAND_ID = '" & fncSQLText(strFromSEQ_ID) & "'"
					If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsCandidates) Then
						strSQL = "select * from PNLCANQUA where 1=0"
						rsCandidates1 = HRDataFunctions.rsDataMnt(strSQL)
						With rsCandidates1
							Do While Not rsCandidates.EOF
								
								strType = HRDataFunctions.gfncGetValue(rsCandidates.Fields("TYPE_ID"))
								
								strDesc = HRDataFunctions.gfncGetValue(rsCandidates.Fields("ANALYSIS_ID"))
								
								startdate = HRDataFunctions.gfncGetValue(rsCandidates.Fields("START_DATE"))
								
								enddate = HRDataFunctions.gfncGetValue(rsCandidates.Fields("TO_DATE"))
								
								strnoquali1 = HRDataFunctions.gfncGetValue(rsCandidates.Fields("Q_SUBJECT"))
								
								strnoquali = HRDataFunctions.gfncGetValue(rsCandidates.Fields("Q_LOCATION"))
								
								strGrade = HRDataFunctions.gfncGetValue(rsCandidates.Fields("Q_GRADE"))
								
								strNote = HRDataFunctions.gfncGetValue(rsCandidates.Fields("NOTE_ID"))
								
								striddress = HRDataFunctions.gfncGetValue(rsCandidates.Fields("ADD_ID"))
								.AddNew()
								HRDataFunctions.gsubSetValue(.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID)
								HRDataFunctions.gsubSetValue(.Fields("VACANCY_ID"), strToVACANCY_ID)
								HRDataFunctions.gsubSetValue(.Fields("CAND_ID"), strToSEQ_ID)
								HRDataFunctions.gsubSetValue(.Fields("SEQ_ID"), HRDataFunctions.SEQ_ID("", "EVENT"))
								HRDataFunctions.gsubSetValue(.Fields("U_VERSION"), "!")
								HRDataFunctions.gsubSetValue(.Fields("TYPE_ID"), strType)
								HRDataFunctions.gsubSetValue(.Fields("ANALYSIS_ID"), strDesc)
								HRDataFunctions.gsubSetValue(.Fields("START_DATE"), startdate)
								HRDataFunctions.gsubSetValue(.Fields("TO_DATE"), enddate)
								HRDataFunctions.gsubSetValue(.Fields("Q_SUBJECT"), strnoquali1)
								HRDataFunctions.gsubSetValue(.Fields("Q_LOCATION"), strnoquali)
								HRDataFunctions.gsubSetValue(.Fields("Q_GRADE"), strGrade)
								HRDataFunctions.gsubSetValue(.Fields("NOTE_ID"), strNote)
								HRDataFunctions.gsubSetValue(.Fields("ADD_ID"), striddress)
								
								rsCandidates.MoveNext()
								
							Loop
							.Update()
							
						End With
						
					End If
					
					' The source's attachments (PNLEMPDOC rows of PNLCAND keyed by the ten-digit sequence
					' id) go with a move, or are copied with a copy, under CANDIDATE as frmAttachments keeps
					' a candidate's with no employee (the new one has none).
					If blnAttachs Then
						' In both statements the four placeholders line up with the last four
						' arguments: CANDIDATE and the target id for the SET or SELECT list, then
						' the variation and source id for this filter. Ids are padded to ten
						' digits, so 42 becomes 0000000042.
						strSQL = " where VARIATION_ID = ? and ENTITY_ID = 'PNLCAND' and TRN_SEQ_ID = ?"
						If blnMove Then
							HRDataFunctions.gfncExecute("update PNLEMPDOC set EMP_ID = ?, TRN_SEQ_ID = ?" & strSQL, "", "CANDIDATE", Format(CLng(strToSEQ_ID), "0000000000"), GarraRia.HRGlobalVariables.VARIATION_ID, Format(CLng(strFromSEQ_ID), "0000000000"))
						Else
							' Copied rows get their SEQ_ID offset by the table's current
							' MAX(SEQ_ID). For example, source ids 3 and 5 with a maximum of 100
							' become 103 and 105, both above every existing id.
							HRDataFunctions.gfncExecute("insert into PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID, COMPANY_DOC_CAT) select VARIATION_ID, SEQ_ID + (select MAX(SEQ_ID) from PNLEMPDOC), ?, ENTITY_ID, ?, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID, COMPANY_DOC_CAT from PNLEMPDOC" & strSQL, "", "CANDIDATE", Format(CLng(strToSEQ_ID), "0000000000"), GarraRia.HRGlobalVariables.VARIATION_ID, Format(CLng(strFromSEQ_ID), "0000000000"))
						End If
					End If
					' A move removes the source candidate through the class's own delete.
					If blnMove Then
						' arg still holds the fields from the insert. Only MODE, VACANCY_ID and
						' SEQ_ID are re-keyed to the source so that the D call removes the
						' original.
						gsubAddArgument(arg, "MODE", "D")
						gsubAddArgument(arg, "VACANCY_ID", strFromVACANCY_ID)
						gsubAddArgument(arg, "SEQ_ID", strFromSEQ_ID)
						objCand.Transaction(arg)
					End If
					
					objCand = Nothing
					Call gsubCloseRecordSet(rsCandidates)
					Call gsubCloseRecordSet(rsCandidates1)
					
					' True is returned once the new candidate exists, whatever the qualification
					' copy, attachment statements or delete returned.
					CopyCandidateDetails = True
				End If
				
			End If
		End If
		
	End Function
	''' <summary>
	''' Reads a text file of applications and inserts each line as a candidate through a PNLCAND
	''' object's I-mode Transaction. The first line is skipped as a header, as are blank lines.
	''' Fields are taken by position with gfncGetIncomingItemNumber. Returns False if the name is
	''' blank, the file is empty, or the object cannot be opened. Otherwise it returns True without
	''' checking the individual inserts.
	''' </summary>
	Public Function RENLETEC_Import(ByRef strFileName As String) As Boolean
		
		Dim strCandAppData As String
		Dim arg As String
		Dim objCandidate As Object
		Dim strNoOfBytes As Integer
		Dim strCount As Integer
		Dim strCandRecord As String
		Dim strVacancy_ID As String
		Dim strforename As String
		Dim strSurname As String
		Dim strInits As String
		Dim strTITLE As String
		Dim strDOB_Date As String
		Dim strSex_ID As String
		Dim strAdd1 As String
		Dim strAdd2 As String
		Dim strAdd3 As String
		Dim strAdd4 As String
		Dim strAdd5 As String
		Dim strPostcode As String
		Dim strHomephone As String
		Dim strOffice_Phone As String
		Dim strFaxphone As String
		Dim strEmailAddress As String
		Dim strFromName As String
		Dim strMonth As String
		Dim strDay As String
		Dim strYear As String
		Dim strADD_DUMMY_ID As String = ""
		
		RENLETEC_Import = False
		
		strFileName = Trim(strFileName)
		If strFileName = vbNullString Then Exit Function
		
		strCandRecord = HRGlobalFunctions.gfncGetFileContents(strFileName)
		
		' A file that is empty or holds only spaces returns False before any object is opened.
		strCandRecord = RTrim(strCandRecord)
		If strCandRecord = vbNullString Then Exit Function
		
		strCount = 0
		If HRGlobalFunctions.gfncOpenClass("PNLCAND", objCandidate) = False Then Exit Function
		
		Do While strCandRecord <> vbNullString
			' Lines end at a CR LF pair, and the text after the pair carries the loop on; the last
			' line may have no terminator. For contents of header, CR LF, row1, CR LF, row2, the
			' loop takes header, row1 and row2 in turn.
			strNoOfBytes = InStr(1, strCandRecord, vbCrLf, CompareMethod.Text) 'End of line.
			If strNoOfBytes > 0 Then
				strCandAppData = Left(strCandRecord, strNoOfBytes - 1)
				strCandRecord = Mid(strCandRecord, strNoOfBytes + 2)
			Else
				strCandAppData = strCandRecord
				strCandRecord = ""
			End If
			strCandAppData = RTrim(strCandAppData)
			strCount = strCount + 1
			' strCount counts every line, blank ones included, so only the first line is treated
			' as the header.
			If strCount > 1 And strCandAppData <> vbNullString Then
				
				' Positions read: 1 vacancy, 5 title, 7 forename, 8 surname, 9 to 12 address
				' lines, 13 postcode, 14 e-mail, 15 and 16 home and office phone, 17 to 19 birth
				' day, month and year, and 89 sex.
				strVacancy_ID = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 1)
				strTITLE = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 5)
				
				strforename = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 7)
				' The initials are just the first letter of the forename, upper-cased, so Ann
				' gives A.
				strInits = Left(Trim(UCase(strforename)), 1)
				strSurname = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 8)
				strFromName = strforename & " " & strSurname
				
				strAdd1 = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 9)
				strAdd2 = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 10)
				strAdd3 = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 11)
				strAdd4 = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 12)
				strAdd5 = ""
				strPostcode = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 13)
				strHomephone = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 15)
				strOffice_Phone = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 16)
				strFaxphone = ""
				strEmailAddress = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 14)
				
				strDay = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 17)
				strMonth = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 18)
				strYear = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 19)
				
				' Day, month and year are joined with slashes and reformatted. With day 5, month 3
				' and year 1980 and a day-first culture, this gives 05/03/1980. Fields that make no date
				' (left blank) store none.
				strDOB_Date = VB6.Format(strDay & "/" & strMonth & "/" & strYear, "dd/MM/yyyy")
				If Not IsDate(strDOB_Date) Then strDOB_Date = ""
				
				strSex_ID = HRGlobalFunctions.gfncGetIncomingItemNumber(strCandAppData, 89)
				' Sex is cut to its first letter, upper-cased, so Female gives F.
				strSex_ID = Left(Trim(UCase(strSex_ID)), 1)
				
				arg = vbNullString
				gsubAddArgument(arg, "MODE", "I")
				gsubAddArgument(arg, "ERRORS", "Y")
				
				
				gsubAddArgument(arg, "VARIATION_ID", GarraRia.HRGlobalVariables.VARIATION_ID)
				gsubAddArgument(arg, "VACANCY_ID", strVacancy_ID)
				' A blank SEQ_ID leaves the Transaction to allocate the new candidate's id.
				gsubAddArgument(arg, "SEQ_ID", "")
				
				gsubAddArgument(arg, "ADD_ID", strADD_DUMMY_ID)
				
				gsubAddArgument(arg, "CAN_FORENAME", strforename)
				gsubAddArgument(arg, "CAN_SURNAME", strSurname)
				gsubAddArgument(arg, "CAN_INITS", strInits)
				
				gsubAddArgument(arg, "CAN_TITLE", strTITLE)
				gsubAddArgument(arg, "CAN_DOB", strDOB_Date)
				gsubAddArgument(arg, "SEX_ID", strSex_ID)
				
				gsubAddArgument(arg, "ADD_1", strAdd1)
				gsubAddArgument(arg, "ADD_2", strAdd2)
				gsubAddArgument(arg, "ADD_3", strAdd3)
				gsubAddArgument(arg, "ADD_4", strAdd4)
				gsubAddArgument(arg, "ADD_5", strAdd5)
				gsubAddArgument(arg, "POST_CODE", strPostcode)
				
				gsubAddArgument(arg, "PHONE_HOME", strHomephone)
				gsubAddArgument(arg, "PHONE_OFFICE", strOffice_Phone)
				gsubAddArgument(arg, "PHONE_FAX", strFaxphone)
				gsubAddArgument(arg, "E_MAIL", strEmailAddress)
				
				
				' Each insert's result is ignored, and the import moves on to the next line. In
				' this class's Transaction, ERRORS=Y also sends a failed row lookup to gsubError.
				Call objCandidate.Transaction(arg)
				
			End If
		Loop 
		objCandidate = Nothing
		RENLETEC_Import = True
		
	End Function
	''' <summary>
	''' Doubles each single quote so the value can sit inside a quoted SQL literal, so O'Hara
	''' becomes O''Hara. Every other character passes through unchanged.
	''' </summary>
	Private Function fncSQLText(ByVal strValue As String) As String
		Return Replace(strValue, "'", "''")
	End Function
	
	''' <summary>
	''' Appends strAdd to strNotes on a new line, and does nothing when strAdd is blank after
	''' trimming. strAdd is ByRef, so the caller's copy is trimmed in place.
	''' </summary>
	Private Sub subAddToNote(ByRef strNotes As String, ByRef strAdd As String)
		
		strAdd = Trim(strAdd)
		If strAdd = "" Then Exit Sub
		
		' The line break goes in only between entries. Notes "a" plus " b " give "a", CR LF, "b",
		' and an empty note plus "b" gives just "b".
		If strNotes <> "" Then strNotes = strNotes & vbCrLf
		strNotes = strNotes & strAdd
		
	End Sub
End Class
