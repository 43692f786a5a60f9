Option Strict Off
Option Explicit On

Imports System.DirectoryServices
Imports ADODB

Public Module HRSQLControl
	
	'build the sql and table list so hrgrid and the ole stuff in link frame can make use of it
	
	Private mstrFileList As String
	
	''' <summary>
	''' Holds outer-join conditions in the form " and a = b(+)" for databases other than SQLOLEDB.
	''' gfncBuildSQL clears it on each build and appends it after the variation filter. Each entry
	''' starts with " and ", so it can only follow an existing condition. gfncBuildSelect adds more
	''' entries while it runs.
	''' </summary>
	Private mstrWhereList As String
	
	
	''' <summary>
	''' Returns the table prefix of the included ITEM_ID in grid strGridId whose field part is
	''' strField. For example, the item "PNLEMPMST.SURNAME" with strField "surname" gives
	''' "PNLEMPMST". The result is "" when nothing matches, or when the matched item has no dot.
	''' With bolDistinct True, a field found under more than one table also gives "" rather than an
	''' arbitrary pick.
	''' </summary>
	Public Function gfncGridFieldEntity(ByVal strGridId As String, ByVal strField As String, Optional ByVal bolDistinct As Boolean = False) As String

		Dim intFieldPos As Integer
		Dim strQuery As String
		Dim adoRs As ADODB.Recordset
		Dim strFieldId As String
		Dim strEntity As String
		
		strFieldId = String.Empty
		strEntity = String.Empty
		
		strField = UCase(Trim(strField))
		
		strGridId = UCase(Trim(strGridId))
		
		' Blank input returns before any recordset is opened.
		If strField = String.Empty Or strGridId = String.Empty Then Return ""

		'UPGRADE_NOTE: Object adoRs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		adoRs = New ADODB.Recordset
		
		' Items are stored as TABLE.FIELD, so the pattern '%.FIELD' matches that field name under
		' any table in the grid.
		strQuery = "select ITEM_ID from ADMGRIDD where CODE_ID = '" & strGridId & "' and INCLUDE_YN = 'Y' and ITEM_ID like '%." & strField & "'"
		
		If gfncEnquiryRecordSet(strQuery, adoRs) = True Then
			' Without bolDistinct, several matches are allowed and the first row returned is used.
			' The query has no order by, so which table wins is left to the database.
			If (adoRs.RecordCount = 1) Or (adoRs.RecordCount > 1 And bolDistinct = False) Then
				adoRs.MoveFirst()
			
				strFieldId = gfncGetValue(CType(adoRs.Fields("ITEM_ID"), ADODB.Field))
			End If
		End If
		' The recordset is closed on every path, including when the enquiry found nothing, before
		' the item text is parsed.
		gsubCloseRecordSet(adoRs)
		
		If strFieldId <> String.Empty Then
			
			strFieldId = UCase(Trim(strFieldId))
			
			' Only the first dot counts: everything before it is the entity. With no dot, the
			' entity stays "".
			intFieldPos = InStr(1, strFieldId, ".", CompareMethod.Text)
			
			If intFieldPos > 0 Then
				
				strEntity = Left(strFieldId, intFieldPos - 1)
				
			End If
			
		End If
		
		Return strEntity
	End Function
	
	''' <summary>
	''' Builds the complete select statement for grid query argQueryId. It first reads the base
	''' table and query type from ADMGRIDH. It then adds employee or vacancy joins to mstrFileList,
	''' gets the conditions from gfncBuildWhere and the column list from gfncBuildSelect (which adds
	''' more joins), and assembles "select … from … where …". It returns "" when the query has no
	''' entity. strPortalFormRef is used only to pick the variation for type "D".
	''' </summary>
	Public Function gfncBuildSQL(ByVal argUserId As String, ByVal argQueryId As String, Optional ByRef strPortalFormRef As String = "") As String
		
		
		Dim UserId As String
		Dim QueryId As String
		Dim sql As String
		Dim VariationID As String
		Dim QueryType As String
		Dim EmployeeID As String
		
		
		Dim HasGUID As Boolean
		
		Dim WhereClause As String
		Dim SelectClause As String
		
		Dim FldVariationID As Boolean
		
		
		
		QueryType = String.Empty
		
		UserId = Trim(argUserId)
		QueryId = Trim(argQueryId)
		
		
		gfncBuildSQL = ""
		
		If QueryId <> "" Then
			' Reinitialises the shared FROM text to just the base table; every join below is
			' appended to it.
			mstrFileList = gfncQueryEntity(QueryId)
			QueryType = gfncQueryType(QueryId)
		End If
		
		mstrFileList = Trim(mstrFileList)

		Dim base_file As String


		base_file = mstrFileList
		Select Case base_file
			Case ""
				' An empty entity leaves the result at "", as set above.
				Exit Function
			Case Else
				
				'----------------------------------------------------
				'Populate file list with all applicable .filenames
				'----------------------------------------------------
				FldVariationID = gfncFieldExists(base_file & ".EMP_ID")
				
				' FldVariationID, despite its name, records whether the base table has an EMP_ID
				' column. It gates every employee join below and the single-employee filter.
				VariationID = VARIATION_ID
				
				' Only the base table's VARIATION_ID filter uses this value. All join conditions
				' below still compare against the global VARIATION_ID.
				If QueryType = "D" Then
					VariationID = DTC_VARIATION_ID(strPortalFormRef)
				End If
				
				
				' Cleared here so conditions from a previous build never leak into this one. It
				' must happen before gfncBuildSelect appends to it.
				mstrWhereList = ""
				
				'Add employee extension and variation ID ...
				If base_file <> "PNLEMPMST" And base_file <> "PNLVACANT" Then
					' Candidate and vacancy child tables reach PNLVACANT through VACANCY_ID. Any
					' other table with an EMP_ID column reaches PNLEMPMST. Neither join is added
					' when the base table is itself PNLEMPMST or PNLVACANT.
					If Left(base_file, 7) = "PNLCAND" Or base_file = "PNLVACRES" Or base_file = "PNLVACST" Then
						' SQLOLEDB gets ANSI LEFT JOIN text appended to the FROM list. Other
						' databases get a comma-separated table plus (+) outer-join conditions
						' kept in mstrWhereList.
						If DATABASE_TYPE = "SQLOLEDB" Then
							mstrFileList = mstrFileList & " LEFT JOIN PNLVACANT ON '" & VARIATION_ID & "' = PNLVACANT.VARIATION_ID and " & base_file & ".VACANCY_ID = PNLVACANT.CODE_ID"
						Else
							mstrFileList = mstrFileList & ", PNLVACANT"
							' This is an assignment rather than an append, because this is the
							' first join condition of the build.
							mstrWhereList = " and '" & VARIATION_ID & "' = PNLVACANT.VARIATION_ID(+)  and " & base_file & ".VACANCY_ID = PNLVACANT.CODE_ID(+)"
						End If
					Else
						If FldVariationID = True Then
							If DATABASE_TYPE = "SQLOLEDB" Then
								mstrFileList = mstrFileList & " LEFT JOIN PNLEMPMST ON '" & VARIATION_ID & "' = PNLEMPMST.VARIATION_ID and " & base_file & ".EMP_ID = PNLEMPMST.EMP_ID"
							Else
								mstrFileList = mstrFileList & ", PNLEMPMST"
								mstrWhereList = " and '" & VARIATION_ID & "' = PNLEMPMST.VARIATION_ID(+) and " & base_file & ".EMP_ID = PNLEMPMST.EMP_ID(+)"
							End If
						End If
					End If
				End If
				'Add employee extension ...
				If Left(base_file, 6) <> "PNLVAC" And Left(base_file, 7) <> "PNLCAND" Then
					' The extension table is joined for every non-vacancy, non-candidate base with
					' EMP_ID, including PNLEMPMST itself. Its condition is appended after any
					' PNLEMPMST condition.
					If FldVariationID = True Then
						If DATABASE_TYPE = "SQLOLEDB" Then
							mstrFileList = mstrFileList & " LEFT JOIN PNLEMPMSTX ON '" & VARIATION_ID & "' = PNLEMPMSTX.VARIATION_ID and " & base_file & ".EMP_ID = PNLEMPMSTX.EMP_ID"
						Else
							mstrFileList = mstrFileList & ", PNLEMPMSTX"
							mstrWhereList = mstrWhereList & " and '" & VARIATION_ID & "' = PNLEMPMSTX.VARIATION_ID(+) and " & base_file & ".EMP_ID = PNLEMPMSTX.EMP_ID(+)"
						End If
					End If
				End If
				'check whether the base file is employee specific

				HasGUID = False
				' HasGUID marks queries limited to a single employee. It is set only for query
				' types S, V and C on tables with EMP_ID that are not vacancy or candidate tables.
				If Left(base_file, 6) <> "PNLVAC" And Left(base_file, 7) <> "PNLCAND" Then
					If QueryType = "S" Or QueryType = "V" Or QueryType = "C" Then
						If FldVariationID = True Then
							HasGUID = True
						End If
					End If
				End If
				
				' The where text is built before the select list. gfncBuildSelect must run before
				' the FROM list and mstrWhereList are read below, because it appends note and
				' address joins, and lookup-table joins, to both.
				WhereClause = gfncBuildWhere(UserId, QueryId)
				
				SelectClause = gfncBuildSelect(UserId, QueryId)
				
				mstrFileList = Trim(mstrFileList)
				
				SelectClause = Trim(SelectClause)
				WhereClause = Trim(WhereClause)
				
				sql = SelectClause
				
				' A select list taken from a query note may already start with SELECT, so the
				' keyword is added only when missing.
				If UCase(Left(sql, 7)) <> "SELECT " Then
					sql = "select " & sql
				End If
				
				' A select text that already carries its own FROM, as a note-based statement can,
				' is used as is, and the generated table list is not added.
				If InStr(1, UCase(sql), " FROM ", CompareMethod.Text) < 1 Then
					sql = sql & " from " & mstrFileList
				End If
				
				sql = Trim(sql)
				
				If HasGUID = True Then
					
					' For query type V, the literal text UNIQUE_EMPLOYEE_REFERENCE is compared
					' with EMP_ID in place of the global EMP_ID.
					EmployeeID = EMP_ID
					
					If QueryType = "V" Then
						EmployeeID = "UNIQUE_EMPLOYEE_REFERENCE"
					End If
					
					If WhereClause <> "" Then
						' The employee filter is put first, ahead of the conditions from
						' gfncBuildWhere.
						WhereClause = base_file & ".EMP_ID = '" & EmployeeID & "' and " & WhereClause
					Else
						WhereClause = base_file & ".EMP_ID = '" & EmployeeID & "'"
					End If
				End If
				
				WhereClause = RTrim(WhereClause)
				
				If WhereClause <> "" Then
					WhereClause = WhereClause & " and "
				End If
				
				' The variation filter is always added, so the where text is never empty from here
				' on. For example, for base PNLEMPMST the tail reads "PNLEMPMST.EMP_ID = 'E1' and
				' PNLEMPMST.VARIATION_ID = 'V1'", followed by any outer-join conditions.
				WhereClause = WhereClause & base_file & ".VARIATION_ID = '" & VariationID & "'"
				
				If mstrWhereList <> "" Then
					WhereClause = WhereClause & mstrWhereList
				End If
				
				If WhereClause <> "" Then
					' The WHERE keyword is skipped only when the condition text already begins
					' with "WHERE ".
					If Left(UCase(Trim(WhereClause)), 6) <> "WHERE " Then
						sql = sql & " where "
					End If
					sql = sql & " " & WhereClause
				End If
				
				gfncBuildSQL = Trim(sql)
		End Select
		
		
	End Function
	
	''' <summary>
	''' Reads the one-letter query type of a grid header, returned trimmed and upper case. A blank
	''' code gives "". This module tests the values S, V, C, X, Q, D and A.
	''' </summary>
	Public Function gfncQueryType(ByVal strCODE_ID As String) As String
		
		Dim strSQL As String
		
		gfncQueryType = String.Empty
		
		strCODE_ID = UCase(Trim(strCODE_ID))
		
		If strCODE_ID <> String.Empty Then
			
			strSQL = "select QUERY_TYPE from ADMGRIDH where CODE_ID = '" & strCODE_ID & "'"
			
			gfncQueryType = CStr(gfncGetDataItemFromSQL(strSQL))
			
		End If
		
		gfncQueryType = UCase(Trim(gfncQueryType))
		
	End Function
	
	''' <summary>
	''' Reads the grid header's ENTITY_ID, which is the base table that gfncBuildSQL selects from.
	''' The result is returned upper case, and "" when the code is blank.
	''' </summary>
	Public Function gfncQueryEntity(ByVal strCODE_ID As String) As String
		
		Dim strSQL As String
		
		gfncQueryEntity = String.Empty
		
		strCODE_ID = UCase(Trim(strCODE_ID))
		
		If strCODE_ID <> String.Empty Then
			
			strSQL = "select ENTITY_ID from ADMGRIDH where CODE_ID = '" & strCODE_ID & "'"
			
			gfncQueryEntity = CStr(gfncGetDataItemFromSQL(strSQL))
			
		End If
		
		gfncQueryEntity = UCase(Trim(gfncQueryEntity))
		
	End Function
	
	''' <summary>
	''' Reads the owner of a grid header. Unlike the other header lookups, the result is trimmed but
	''' not upper-cased.
	''' </summary>
	Public Function gfncQueryUser(ByVal strCODE_ID As String) As String
		
		Dim strSQL As String
		
		gfncQueryUser = String.Empty
		
		strCODE_ID = UCase(Trim(strCODE_ID))
		
		If strCODE_ID <> String.Empty Then
			
			strSQL = "select USER_ID from ADMGRIDH where CODE_ID = '" & strCODE_ID & "'"
			
			gfncQueryUser = CStr(gfncGetDataItemFromSQL(strSQL))
			
		End If
		
		gfncQueryUser = Trim(gfncQueryUser)
		
	End Function
	
	
	''' <summary>
	''' Produces the comma-separated column list for a grid query. When the header's note holds a
	''' SELECT, that statement up to its WHERE is used. Otherwise each included non-UDF ADMGRIDD
	''' item is turned into a column expression (trimmed text, lookup description, scaled number,
	''' address columns). The needed joins are appended to mstrFileList and mstrWhereList. If
	''' nothing is produced, it falls back to the entity's VARIATION_ID column.
	''' </summary>
	Public Function gfncBuildSelect(ByVal strAccess As String, ByVal strQueryID As String) As String
		
		Dim adoQUERIED As ADODB.Recordset
		Dim adoGRIDH As ADODB.Recordset
		
		Dim strSQL As String
		Dim strItemId As String
		Dim strTable As String
		Dim strFKTable As String
		Dim strField As String
		Dim intFieldPos As Integer
		
		Dim blnCanUse As Boolean
		
		Dim strFieldName As String
		
		Dim strSelectList As String
		Dim strSelectName As String
		
		Dim intPosOfAS As Integer
		
		Dim strNOTE_ID As String
		
		Dim strPortalQual As String
		
		Dim strQUERY_TYPE As String
		Dim strEntity As String
		
		strPortalQual = String.Empty
		strEntity = String.Empty
		strNOTE_ID = String.Empty
		strQUERY_TYPE = String.Empty
		
		gfncBuildSelect = ""
		
		strQueryID = UCase(Trim(strQueryID))
		
		If strQueryID <> "" Then
			
			strSQL = "select ENTITY_ID, QUERY_TYPE, NOTE_ID from ADMGRIDH where CODE_ID = '" & strQueryID & "'"
			
			' If the header is not found, the type, entity and note all stay "", and the generated
			' path below runs with them empty.
			If gfncEnquiryRecordSet(strSQL, adoGRIDH) = True Then
				adoGRIDH.MoveFirst()
				strQUERY_TYPE = UCase(Trim("" & adoGRIDH.Fields("QUERY_TYPE").Value))
				strEntity = UCase(Trim("" & adoGRIDH.Fields("ENTITY_ID").Value))
				strNOTE_ID = UCase(Trim("" & adoGRIDH.Fields("NOTE_ID").Value))
			End If
			
			gsubCloseRecordSet(adoGRIDH)
			
			' a select statement held in the query note is used in place of the generated select list
			If strNOTE_ID <> "" Then
				' The note is cut at " WHERE " because gfncBuildWhere reads the same note and
				' takes the text after WHERE as its condition. For example, "select A.X from A
				' where A.Y = 1" becomes "select A.X from A" here and "A.Y = 1" there.
				gfncBuildSelect = Trim(gfncNoteText(strNOTE_ID))
				' A note that does not begin with SELECT is ignored here, and the columns are
				' generated instead.
				If Left(UCase(gfncBuildSelect), 7) <> "SELECT " Then
					gfncBuildSelect = ""
				Else
					intFieldPos = InStr(1, UCase(gfncBuildSelect), " WHERE ", CompareMethod.Text)
					If intFieldPos > 0 Then
						gfncBuildSelect = Left(gfncBuildSelect, intFieldPos - 1)
					End If
				End If
			End If
			
			If gfncBuildSelect = "" Then
				
				' For absence records, the ABSDECPT parameter sets a divisor for DURATION: "2"
				' gives 100.00, "1" gives 10.00, and anything else gives none. gfncBuildWhere
				' multiplies filter values by the same factor.
				If strEntity = "PNLEMPABS" Then
					strPortalQual = gGetParameter("", "PNL", "ABSDECPT")
					strPortalQual = UCase(Trim(strPortalQual))
					If strPortalQual = "2" Then
						strPortalQual = "100.00"
					ElseIf strPortalQual = "1" Then
						strPortalQual = "10.00"
					Else
						strPortalQual = ""
					End If
				End If
				
				Dim bolHasAccess As Boolean
				
				' When restrictions apply to the entity, or failing that to PNLEMPMST, each item
				' is checked with gfncAccessToField. Otherwise every item passes. The global
				' USER_ID is used here, not strAccess.
				bolHasAccess = gfncAccessRestrictions(USER_ID, strEntity)
				If bolHasAccess = False And strEntity <> "PNLEMPMST" Then
					bolHasAccess = gfncAccessRestrictions(USER_ID, "PNLEMPMST")
				End If
				
				Dim strOrderBy As String
				
				strSelectList = ""
				strSelectName = ""
				
				' define the order of fields based upon the query type
				strOrderBy = "COLUMN_POSITION asc, ITEM_ID asc"
				
				
				' Types X, V and C list columns by COLUMN_POSITION. Type Q does so only when some
				' included item has position 1. Everything else sorts by QUERY_FUNCTION.
				If strQUERY_TYPE = "X" Or strQUERY_TYPE = "V" Or strQUERY_TYPE = "C" Then
					strSelectList = strOrderBy
				End If
				
				If strQUERY_TYPE = "Q" Then
					strSQL = "select ITEM_ID from ADMGRIDD where CODE_ID = '" & strQueryID & "' and INCLUDE_YN = 'Y' and COLUMN_POSITION = 1"
					Dim strResult As String
					strResult = strDataExists(strSQL)
					If strResult = "Y" Then
						strSelectList = strOrderBy
					End If
				End If
				
				If strSelectList = "" Then
					
					strSelectList = "QUERY_FUNCTION asc, ITEM_ID asc"
					
				End If
				
				
				' UDF items (field names starting UDF_) are never selected here; gfncQueryHasUDF
				' only reports whether a query has them.
				strSQL = "select ITEM_ID, QUERY_FUNCTION, QUERY_VALUE, SUB_TOTALS from ADMGRIDD where CODE_ID = '" & strQueryID & "' and INCLUDE_YN = 'Y' and ITEM_ID not like '%.UDF_%' order by " & strSelectList
				
				If gfncEnquiryRecordSet(strSQL, adoQUERIED) = True Then
					' These two flags make sure the note join and the address join are each added
					' at most once per select list.
					Dim bolAddNoteAdded As Boolean
					Dim bolAddressAdded As Boolean
					
					bolAddNoteAdded = False
					bolAddressAdded = False
					While Not adoQUERIED.EOF
						strItemId = Trim(gfncGetValue(CType(adoQUERIED.Fields("ITEM_ID"), ADODB.Field)))
						
						
						' Splits the item into table and field at the first dot. Without a dot,
						' both stay "", which disables the table-based checks below.
						intFieldPos = InStr(1, strItemId, ".", CompareMethod.Text)
						
						strTable = ""
						strField = ""
						
						If intFieldPos > 0 Then
							strTable = UCase(Trim(Left(strItemId, intFieldPos - 1)))
							strField = UCase(Trim(Mid(strItemId, intFieldPos + 1)))
						End If
						
						Dim strTotaled As String
						
						strTotaled = gfncGetValue(CType(adoQUERIED.Fields("SUB_TOTALS"), ADODB.Field))
						' Only the first character of SUB_TOTALS matters: "C" keeps the item out
						' of the text treatment, and "B" shows code and description together.
						strTotaled = UCase(Trim(Mid(strTotaled, 1, 1)))
						
						blnCanUse = True
						If bolHasAccess = True Then
							
							blnCanUse = gfncAccessToField(strItemId)
							
						End If
						
						' After the first NOTE_ID item has brought in ADMNOTE, later NOTE_ID items
						' are dropped entirely.
						If InStr(1, mstrFileList, "ADMNOTE") > 0 And InStr(1, strItemId, "NOTE_ID") > 0 Then
							If bolAddNoteAdded = True Then
								blnCanUse = False
							End If
						End If
						
						' Inside this block, blnCanUse no longer decides whether the item is
						' included: every item reaching here is appended to the list further down.
						' Setting it False only stops the later rewriting stages, so the
						' expression built so far is added as it stands.
						If blnCanUse = True Then
							
							' A NOTE_ID column is replaced by the note text, joined on
							' ADMNOTE.SEQ_ID.
							If InStr(1, strItemId, "NOTE_ID", CompareMethod.Text) > 0 Then
								
								If DATABASE_TYPE = "SQLOLEDB" Then
									
									mstrFileList = mstrFileList & " LEFT JOIN ADMNOTE ON " & strItemId & " = ADMNOTE.SEQ_ID"
									
								Else
									
									mstrFileList = mstrFileList & ", ADMNOTE"
									
									mstrWhereList = mstrWhereList & " and " & strItemId & " = ADMNOTE.SEQ_ID(+)"
									
								End If
								
								strItemId = "ADMNOTE.NOTE_TEXT"
								
								blnCanUse = False
								bolAddNoteAdded = True
								
							End If
							
							' Once the address join exists, a further ADD_ID item skips the
							' address expansion and is added unchanged.
							If InStr(1, mstrFileList, "ADMADRES") > 0 And InStr(1, strItemId, "ADD_ID") > 0 Then
								If bolAddressAdded = True Then
									blnCanUse = False
								End If
							End If
							
							If blnCanUse = True Then
								' This handles either the first ADD_ID item (or the same one
								' again), or HOME_PHONE_HOME when no address join exists yet or
								' the existing join is through PNLEMPMST.HOME_ADD_ID. The phone is
								' read through the home address row.
								If (InStr(1, strItemId, "ADD_ID", CompareMethod.Text) > 0 And (strSelectName = "" Or strSelectName = strItemId)) Or (InStr(1, strItemId, "HOME_PHONE_HOME", CompareMethod.Text) > 0 And (strSelectName = "" Or strSelectName = "PNLEMPMST.HOME_ADD_ID")) Then
									
									If InStr(1, strItemId, "HOME_PHONE_HOME", CompareMethod.Text) > 0 Then
										strItemId = "PNLEMPMST.HOME_ADD_ID"
										strFieldName = "PHONE"
									Else
										strFieldName = "ADDRESS"
									End If
									
									' strSelectName remembers which ADD_ID column the single
									' ADMADRES join uses. Only the first matching item creates the
									' join.
									If strSelectName = "" Then
										
										If DATABASE_TYPE = "SQLOLEDB" Then
											
											mstrFileList = mstrFileList & " LEFT JOIN ADMADRES" & " ON " & strItemId & " = ADMADRES.SEQ_ID"
											
										Else
											
											mstrFileList = mstrFileList & ", ADMADRES"
											
											mstrWhereList = mstrWhereList & " and " & strItemId & " = ADMADRES.SEQ_ID(+)"
											
										End If
										
										strSelectName = strItemId
										
									End If
									
									If strFieldName = "ADDRESS" Then
										
										' One address item expands into six address columns.
										strItemId = "ADMADRES.ADD_1,ADMADRES.ADD_2,ADMADRES.ADD_3,ADMADRES.ADD_4,ADMADRES.ADD_5,ADMADRES.POST_CODE"
										
									End If
									
									If strFieldName = "PHONE" Then
										
										strItemId = "rtrim(ADMADRES.PHONE_HOME) as HOME_PHONE_HOME"
										
									End If
									
									blnCanUse = False
									bolAddressAdded = True
								End If
							End If
							
							' Example: with ABSDECPT "2", the item becomes "(PNLEMPABS.DURATION /
							' 100.00 ) as DURATION".
							If InStr(1, strItemId, "PNLEMPABS.DURATION", CompareMethod.Text) > 0 And blnCanUse = True Then
								If strPortalQual <> String.Empty Then
									strItemId = "(" & strItemId & " / " & strPortalQual & " ) as DURATION"
									blnCanUse = False
								End If
							End If
							
							If blnCanUse = True Then
								' A numeric SEQ_ID is converted to text: STR on SQLOLEDB and
								' TO_CHAR elsewhere. The alias stays SEQ_ID.
								If gfncNumericSEQ_ID(strTable) = True And strField = "SEQ_ID" Then
									
									If DATABASE_TYPE = "SQLOLEDB" Then
										strItemId = "STR(" & strTable & ".SEQ_ID) as SEQ_ID"
									Else
										strItemId = "TO_CHAR(" & strTable & ".SEQ_ID) as SEQ_ID"
									End If
									
									blnCanUse = False
								End If
							End If
							
							If blnCanUse = True Then
								' Values that gfncUnifaceSmallValue flags are stored times 100, so
								' a stored 1250 is shown as 12.50. gfncBuildWhere scales filter
								' values up by 100 to match.
								If gfncUnifaceSmallValue(strTable, strField) = True Then
									strItemId = "(" & strItemId & " / 100.00) as " & strField
									blnCanUse = False
								End If
							End If
							
							If blnCanUse = True Then
								Dim strTemp As String
								strTemp = strItemId
								' Only items typed "S" go on to trimming and lookup descriptions.
								' Other types are appended as plain column references.
								If gfncFieldType(strTemp) <> "S" Then
									' no numeric fields only text.
									' in any case you may wish to consider using
									' the developer query report type which handles
									' aggregate functions and other sql quirks much better.
									blnCanUse = False
								End If

								If strTotaled = "C" Then
									blnCanUse = False
								End If
								'If the only reference to a employee is the emp_id field only this is to be excluded from the sql select.
								If InStr(1, strItemId, "EMP_ID", CompareMethod.Text) > 0 Then
									blnCanUse = False
								End If

								' if we can use it then
								' define our columnname
								' columname is the original uniface field name
							End If

							If blnCanUse = True Then

								' The alias is the text after the first dot. For example,
								' "PNLEMPMST.DEPT_ID" gives strField "DEPT_ID".
								strFieldName = strItemId

								intFieldPos = InStr(1, strFieldName, ".", CompareMethod.Text)

								' try to create label field name from file name
								strField = strFieldName
								If intFieldPos > 0 Then
									Dim strFile As String
									intFieldPos = intFieldPos + 1
									strField = Mid(strFieldName, intFieldPos)
									intFieldPos = intFieldPos - 2
									strFile = Mid(strFieldName, 1, intFieldPos)
								End If
								' NOTE: wrong way of finding fk table
								' Note also: not nec. abs columns.
								strFKTable = gfncGetFKTable("", strItemId)
								' A lookup table is used only if it has a CODE_ID column, because
								' the join below matches the item against CODE_ID.
								If gfncFieldExists(strFKTable & ".CODE_ID") = False Then
									strFKTable = ""
								End If
								' do we want to display the code and description?
								' define the joins in mstrFileList and mstrWhereList
								If Left(strFKTable, 3) = "ADM" Or Left(strFKTable, 3) = "PAY" Or Left(strFKTable, 3) = "PNL" Then
									' The lookup table name must be longer than three characters.
									' Anything from a dot onward is removed before it is queried.
									If Mid(strFKTable, 4, 1) <> "" Then
										' if table is archive table and no archive table exists
										'then use live table
										intFieldPos = InStr(1, strFKTable, ".", CompareMethod.Text)
										If intFieldPos > 0 Then
											intFieldPos = intFieldPos - 1
											strFKTable = Mid(strFKTable, 1, intFieldPos)
										End If
										strSQL = "select * from " & strFKTable
										Dim strTablename As String
										' The join and description are added only when
										' strDataExists answers "Y" for a select on the lookup
										' table. Otherwise the item is appended unchanged.
										strTablename = strDataExists(strSQL)
										If strTablename = "Y" Then
											Dim strFileList As String
											' Existing joins sit in the FROM text on SQLOLEDB and
											' in mstrWhereList elsewhere, so the duplicate check
											' looks in the matching place.
											If DATABASE_TYPE = "SQLOLEDB" Then
												strFileList = mstrFileList
											Else
												strFileList = mstrWhereList
											End If
											' " TABLE.VARIATION_ID" appears only in a join
											' condition this module wrote. Its presence means the
											' table is already joined, and then the item is added
											' without a description.
											If InStr(1, strFileList, " " & strFKTable & ".VARIATION_ID", CompareMethod.Text) < 1 Then
												' dont define join here
												' else dup join
												If strFKTable <> "PNLVACANT" Then
													If DATABASE_TYPE = "SQLOLEDB" Then
														' The lookup join matches both the current variation
														' and the item value against the lookup table's
														' CODE_ID.
														mstrFileList = mstrFileList & " LEFT JOIN " & strFKTable & " ON '" & VARIATION_ID & "' = " & strFKTable & ".VARIATION_ID and " & strFieldName & " = " & strFKTable & ".CODE_ID"
													Else
														mstrFileList = mstrFileList & ", " & strFKTable
														mstrWhereList = mstrWhereList & " and '" & VARIATION_ID & "' = " & strFKTable & ".VARIATION_ID(+) and " & strFieldName & " = " & strFKTable & ".CODE_ID(+)"
													End If
												End If
												' define the literal with join
												Dim strDescription As String
												' The label is DESCRIPTION when that column exists,
												' and CODE_ID otherwise.
												strDescription = "DESCRIPTION"
												If gfncFieldExists(strFKTable & ".DESCRIPTION") = False Then
													strDescription = "CODE_ID"
												End If
												' With SUB_TOTALS "B", the code, a space and the
												' description are joined with CONCATENATE_CHARACTER
												' under the field's alias. Otherwise only the
												' description is shown under that alias.
												If strTotaled = "B" Then
													strItemId = strItemId & " " & CONCATENATE_CHARACTER & " ' ' " & CONCATENATE_CHARACTER & " " & strFKTable & "." & strDescription & " as " & strField
												Else
													strItemId = strFKTable & "." & strDescription & "  as " & strField
													strItemId = Trim(strItemId)
												End If
											End If

										End If
									End If
								Else

									' empty table. convert result to character and
									' set column name to end word of field name
									' if query type is export or input and it's not point of entry sql
									' then don't apply rtrim to union view fields

									If (strQUERY_TYPE <> "Q" Or Not gfncQueryHasUDF(strQueryID)) And strField <> "REFERENCE_ID" Then

										' This trims text columns and gives them their field name
										' as alias. It is skipped for REFERENCE_ID, and for type Q
										' queries that include UDF items.
										strItemId = "rtrim(" & strItemId & ") as " & strField
									End If
								End If
							End If
							
							' When the alias is already present in the list built so far, the
							' item's table is prefixed. For example, a second
							' "rtrim(PNLVACANT.CODE_ID) as CODE_ID" becomes "… as
							' PNLVACANT__CODE_ID".
							intPosOfAS = InStr(1, UCase(Trim(strItemId)), " AS ", CompareMethod.Text)
							If intPosOfAS > 0 Then
								If InStr(1, UCase(Trim(gfncBuildSelect)), UCase(Trim(Mid(strItemId, intPosOfAS))), CompareMethod.Text) > 0 Then
									' duplicate field alias found in generated sql. differentiate it
									strItemId = Left(strItemId, intPosOfAS - 1) & " as " & strTable & "__" & Mid(strItemId, intPosOfAS + 4)
								End If
							End If
							
							If gfncBuildSelect = "" Then
								gfncBuildSelect = Trim(strItemId)
							Else
								gfncBuildSelect = gfncBuildSelect & ", " & Trim(strItemId)
							End If
						End If
						
						adoQUERIED.MoveNext()
						
					End While
					
					' After the loop, some entities get a key column aliased SEQ_ID. For PAYAUDPEN
					' this is SCHEME_ID and PERIOD_ID trimmed and joined with the literal '-!-'.
					strItemId = ""
					
					If strEntity = "PAYCON" Or strEntity = "PNLVACANT" Then
						strItemId = strEntity & ".CODE_ID as SEQ_ID"
					End If
					
					If strEntity = "PAYAUDSUM" Then
						strItemId = "PAYAUDSUM.BATCH_ID as SEQ_ID"
					End If
					
					If strEntity = "PAYAUDPEN" Then
						strItemId = "rtrim(SCHEME_ID) " & CONCATENATE_CHARACTER & " '-!-' " & CONCATENATE_CHARACTER & " rtrim(PERIOD_ID) as SEQ_ID"
					End If
					
					' Type A queries on PNLEMPMST always carry EMP_ID, added only when the list
					' has no PNLEMPMST.EMP_ID already.
					If strEntity = "PNLEMPMST" And strQUERY_TYPE = "A" Then
						If InStr(1, gfncBuildSelect, "PNLEMPMST.EMP_ID", CompareMethod.Text) <= 0 Then
							strItemId = "PNLEMPMST.EMP_ID as EMP_ID"
						End If
					End If
					
					If strItemId <> "" Then
						
						If gfncBuildSelect = "" Then
							gfncBuildSelect = Trim(strItemId)
						Else
							gfncBuildSelect = gfncBuildSelect & ", " & Trim(strItemId)
						End If
						
					End If
					
				End If
				
				gsubCloseRecordSet(adoQUERIED)
				
			End If
			
			If gfncBuildSelect = "" Then
				
				' This ensures a non-blank query id never gives an empty select list.
				gfncBuildSelect = strEntity & ".VARIATION_ID"
				
			End If
			
		End If
		
	End Function
	
	''' <summary>
	''' Returns True when the query has a UDF item that is either included or has a condition set.
	''' The condition test uses gfncSQLNull on QUERY_VALUE and QUERY_FUNCTION.
	''' </summary>
	Public Function gfncQueryHasUDF(ByVal strCODE_ID As String) As Boolean
		
		Dim strSQL As String
		
		gfncQueryHasUDF = False
		
		strCODE_ID = UCase(Trim(strCODE_ID))
		
		If strCODE_ID <> "" Then
			
			strSQL = "select ITEM_ID from ADMGRIDD where CODE_ID = '" & strCODE_ID & "' and ITEM_ID like '%.UDF_%' and ( INCLUDE_YN = 'Y' or ( " & gfncSQLNull("QUERY_VALUE", "<>") & " and " & gfncSQLNull("QUERY_FUNCTION", "<>") & " ) )"
			
			If strDataExists(strSQL) = "Y" Then
				gfncQueryHasUDF = True
			End If
			
		End If
		
	End Function
	
	
	''' <summary>
	''' Builds the condition text for a grid query, without the WHERE keyword. Each ADMGRIDD row
	''' with a QUERY_VALUE becomes "item operator value", and the rows are joined with " and ". A
	''' condition held in the header's note is then appended, and the result goes to
	''' gsubAddSelection. gfncBuildSQL puts the employee and variation filters in front of this
	''' text.
	''' </summary>
	Public Function gfncBuildWhere(ByVal strAccess As String, ByVal strQueryID As String) As String
		
		Dim adoRESTRICTIONS As ADODB.Recordset
		
		Dim strItemID As String
		Dim strValueField1 As String
		Dim strValueField2 As String
		Dim strOperator1 As String
		Dim strOperator As String
		Dim strTable As String
		Dim strField As String
		Dim intFieldPos As Integer
		Dim strSQL As String
		Dim strDataType As String
		Dim varConvert As Object
		Dim intLower As Integer
		Dim intUpper As Integer
		Dim intLoop As Integer
		Dim intConvertType As Integer
		
		Dim strConstraintsNoteId As String
		
		gfncBuildWhere = ""
		Dim bolQualAdded As Boolean
		strConstraintsNoteId = ""
		
		' strValueField1 briefly holds the enquiry text and is reused for each condition later.
		' UDF items are left out, as in gfncBuildSelect.
		strValueField1 = "select ITEM_ID,QUERY_FUNCTION,QUERY_VALUE from ADMGRIDD where CODE_ID = '" & strQueryID & "' and ITEM_ID not like '%.UDF_%' and " & gfncSQLNull("QUERY_VALUE", "<>")
		
		If gfncEnquiryRecordSet(strValueField1, adoRESTRICTIONS) = True Then
			
			While Not adoRESTRICTIONS.EOF
				
				
				' This is reset for each row. Any date value that gfncParseDate cannot parse drops
				' that row's condition, but not the others.
				bolQualAdded = True
				strItemID = Trim("" & adoRESTRICTIONS.Fields("ITEM_ID").Value)
				strValueField2 = RTrim("" & adoRESTRICTIONS.Fields("QUERY_VALUE").Value)
				' Existing doubled quotes are collapsed first, then every quote is doubled. As a
				' result, both O'Brien and O''Brien end up as O''Brien in the SQL literal.
				If InStr(1, strValueField2, "'", CompareMethod.Text) > 0 Then
					strValueField2 = Replace(strValueField2, "''", "'", 1, -1, CompareMethod.Text)
					strValueField2 = Replace(strValueField2, "'", "''", 1, -1, CompareMethod.Text)
				End If
				'UPGRADE_WARNING: Couldn't resolve default property of object adoRESTRICTIONS.QUERY_FUNCTION. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				strOperator1 = RTrim("" & adoRESTRICTIONS.Fields("QUERY_FUNCTION").Value)
				' A row becomes a condition only when the user may access the field and both the
				' value and the operator are set.
				If gfncAccessToField(strItemID) = True And strValueField2 <> "" And strOperator1 <> "" Then
					
					' The type code decides quoting: S, D and T values are wrapped in quotes. An
					' unknown type is treated as text.
					strDataType = gfncFieldType(strItemID)
					If strDataType = "" Then strDataType = "S"
					If strDataType = "D" Then
						' Single date values are parsed here. IN, BN and NB values are parsed
						' element by element further down.
						If UCase(strOperator1) <> "IN" And UCase(strOperator1) <> "BN" And UCase(strOperator1) <> "NB" Then
							strValueField2 = gfncParseDate(strValueField2)
							If strValueField2 = "" Then
								bolQualAdded = False
							End If
						End If
					End If
					
					' The phone is filtered on the address table, which gfncBuildSelect joins
					' through HOME_ADD_ID.
					If strItemID = "PNLEMPMST.HOME_PHONE_HOME" Then
						strItemID = "ADMADRES.PHONE_HOME"
					End If
					
					If strItemID = "PNLEMPABS.DURATION" Then
						
						' This mirrors the divisor in gfncBuildSelect. For example, with ABSDECPT
						' "2", a filter value of 1.5 becomes 150.0.
						intConvertType = CInt(Val(gGetParameter("", "PNL", "ABSDECPT")))
						If intConvertType = 2 Then
							intConvertType = 100
						ElseIf intConvertType = 1 Then
							intConvertType = 10
						Else
							intConvertType = 1
						End If
						
						If intConvertType > 1 Then
							strValueField2 = (CDec(strValueField2) * intConvertType).ToString(System.Globalization.CultureInfo.InvariantCulture)
						End If
					End If
					
					' Times-100 scaling applies only to single values, and needs a table name
					' before the dot. For example, "12" becomes "1200".
					If UCase(strOperator1) <> "IN" Then
						
						intFieldPos = InStr(1, strItemID, ".", CompareMethod.Text)
						
						If intFieldPos > 1 Then
							
							intFieldPos = intFieldPos - 1
							strTable = Mid(strItemID, 1, intFieldPos)
							intFieldPos = intFieldPos + 2
							strField = Mid(strItemID, intFieldPos)
							
							If gfncUnifaceSmallValue(strTable, strField) = True Then
								strValueField2 = CStr(CInt(strValueField2) * 100)
							End If
						End If
						
					End If
					
					If UCase(strOperator1) = "EQ" Then
						strOperator1 = "="
					End If
					
					' Employee ids are passed through gfncFormatEMP_ID only for equality and
					' inequality tests.
					If (strOperator1 = "=" Or strOperator1 = "<>") And Right(strItemID, 7) = ".EMP_ID" Then
						strValueField2 = gfncFormatEMP_ID(strValueField2)
					End If
					
					' EW, BW and CO become LIKE patterns. For example, CO with SMI gives like
					' '%SMI%'.
					If UCase(strOperator1) = "EW" Then
						strOperator1 = "like"
						strValueField2 = "%" & strValueField2
					End If
					
					If UCase(strOperator1) = "BW" Then
						strOperator1 = "like"
						strValueField2 = strValueField2 & "%"
					End If
					
					If UCase(strOperator1) = "CO" Then
						strOperator1 = "like"
						strValueField2 = "%" & strValueField2 & "%"
					End If
					
					' An IN value has its brackets and quotes removed, is split on commas, and
					' each element is trimmed and requoted. For example, "('A','B')" becomes ('A',
					' 'B'). Quotes inside elements therefore cannot be kept.
					If UCase(strOperator1) = "IN" Then
						
						If InStr(1, strValueField2, "(", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, "(", " ", 1, -1, CompareMethod.Text)
						End If
						
						If InStr(1, strValueField2, ")", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, ")", " ", 1, -1, CompareMethod.Text)
						End If
						
						If InStr(1, strValueField2, "'", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, "'", " ", 1, -1, CompareMethod.Text)
						End If
						
						strValueField2 = Trim(strValueField2)
						
						varConvert = Split(strValueField2, ",")
						intLower = LBound(CType(varConvert, Array))
						intUpper = UBound(CType(varConvert, Array))
						strValueField2 = "("

						For intLoop = intLower To intUpper

							varConvert(intLoop) = Trim(CStr(varConvert(intLoop)))

							If strDataType = "D" Then
								varConvert(intLoop) = gfncParseDate(CStr(varConvert(intLoop)))
								If varConvert(intLoop) = "" Then
									bolQualAdded = False
								End If
							End If

							If strDataType = "S" Or strDataType = "D" Or strDataType = "T" Then
								varConvert(intLoop) = "'" & varConvert(intLoop) & "'"
							End If

							' Split returns a zero-based array, so a separator goes before every
							' element but the first.
							If intLoop > 0 Then
								strValueField2 = strValueField2 & ", "
							End If

							strValueField2 = strValueField2 & varConvert(intLoop)

						Next

						strValueField2 = strValueField2 & ")"

					End If
					
					' BN and NB use the first two comma-separated values; the value must contain
					' at least one comma, and elements after the second are ignored. BN gives "X
					' >= 'a' and X <= 'b'". NB gives "(X < 'a' or X > 'b')".
					If UCase(strOperator1) = "BN" Or UCase(strOperator1) = "NB" Then
						
						If InStr(1, strValueField2, "(", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, "(", " ", 1, -1, CompareMethod.Text)
						End If
						
						If InStr(1, strValueField2, ")", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, ")", " ", 1, -1, CompareMethod.Text)
						End If
						
						If InStr(1, strValueField2, "'", CompareMethod.Text) > 0 Then
							strValueField2 = Replace(strValueField2, "'", " ", 1, -1, CompareMethod.Text)
						End If
						
						strValueField2 = Trim(strValueField2)
						
						varConvert = Split(strValueField2, ",")
						strValueField2 = ""
						
						varConvert(0) = Trim(CStr(varConvert(0)))
						
						If strDataType = "D" Then
							varConvert(0) = gfncParseDate(CStr(varConvert(0)))
							If varConvert(0) = "" Then
								bolQualAdded = False
							End If
						End If
						
						If strDataType = "S" Or strDataType = "D" Or strDataType = "T" Then
							varConvert(0) = "'" & varConvert(0) & "'"
						End If
						
						If UCase(strOperator1) = "BN" Then
							strValueField2 = varConvert(0) & " and " & strItemID & " <= "
						Else
							strValueField2 = varConvert(0) & " or " & strItemID & " > "
						End If
						
						varConvert(1) = Trim(CStr(varConvert(1)))
						
						If strDataType = "D" Then
							varConvert(1) = gfncParseDate(CStr(varConvert(1)))
							If varConvert(1) = "" Then
								bolQualAdded = False
							End If
						End If
						
						If strDataType = "S" Or strDataType = "D" Or strDataType = "T" Then
							varConvert(1) = "'" & varConvert(1) & "'"
						End If
						
						strValueField2 = strValueField2 & varConvert(1)
						
					End If
					
					strOperator = strOperator1
					If UCase(strOperator1) = "BN" Then
						strOperator = ">="
					End If
					
					If UCase(strOperator1) = "NB" Then
						strOperator = "<"
					End If
					
					' A value of NULL becomes IS NULL, or IS NOT NULL for the "<>" operator, and
					' is left unquoted.
					If UCase(Trim(strValueField2)) = UCase("NULL") Then
						If strOperator1 = "<>" Then
							strOperator = "IS NOT"
						Else
							strOperator = "IS"
						End If
						strValueField2 = UCase(Trim(strValueField2))
					End If
					
					strValueField1 = strItemID & " " & strOperator & " "
					
					' Opening and closing quotes are added only for single-value comparisons of
					' text, date or time columns. IN, range and NULL values already carry their
					' own form.
					If UCase(strOperator1) <> "IN" And UCase(strOperator1) <> "BN" And UCase(strOperator1) <> "NB" And UCase(Left(strOperator, 2)) <> "IS" Then
						If strDataType = "S" Or strDataType = "D" Or strDataType = "T" Then
							strValueField1 = strValueField1 & "'"
						End If
						If strDataType = "D" Then
							strValueField2 = gfncParseDate(strValueField2)
							If strValueField2 = "" Then
								bolQualAdded = False
							End If
						End If
					End If
					
					strValueField1 = strValueField1 & strValueField2
					
					' NB is bracketed so that its "or" cannot combine with the neighbouring "and"
					' conditions.
					If UCase(strOperator1) = "NB" Then
						strValueField1 = "(" & strValueField1 & ")"
					End If
					
					If UCase(strOperator1) <> "IN" And UCase(strOperator1) <> "BN" And UCase(strOperator1) <> "NB" And UCase(Left(strOperator, 2)) <> "IS" Then
						If strDataType = "S" Or strDataType = "D" Or strDataType = "T" Then
							strValueField1 = strValueField1 & "'"
						End If
					End If
					
					If gfncBuildWhere = "" Then
						If bolQualAdded = True Then
							gfncBuildWhere = strValueField1
						End If
					Else
						If bolQualAdded = True Then
							gfncBuildWhere = gfncBuildWhere & " and " & strValueField1
						End If
					End If
					
				End If
				
				adoRESTRICTIONS.MoveNext()
				
			End While
			
			'UPGRADE_NOTE: Object adoRESTRICTIONS may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			gsubCloseRecordSet(adoRESTRICTIONS)
			adoRESTRICTIONS = Nothing
			
		End If
		
		gsubCloseRecordSet(adoRESTRICTIONS)
		
		' This is the same note gfncBuildSelect reads as a select statement. Here only its
		' condition part is used.
		strSQL = "select NOTE_ID from ADMGRIDH where CODE_ID = '" & strQueryID & "'"
		
		strConstraintsNoteId = Trim(CType(gfncGetDataItemFromSQL(strSQL), String))
		
		If strConstraintsNoteId <> "" Then
			Dim strQueryWhere As String
			strQueryWhere = Trim(gfncNoteText(strConstraintsNoteId))
			If strQueryWhere <> "" Then
				Dim intPosOfWhere As Integer
				Dim intStartWhere As Integer
				intStartWhere = 0
				' The search for the first "WHERE " ignores case. The text after it becomes an AND
				' condition. A note without WHERE is used only if it starts with AND or OR;
				' anything else adds nothing.
				intPosOfWhere = InStr(1, strQueryWhere, "WHERE ", CompareMethod.Text)
				If intPosOfWhere > 0 Then
					intPosOfWhere = intPosOfWhere + 6
					strQueryWhere = "AND " & Mid(strQueryWhere, intPosOfWhere)
					intStartWhere = 5
				Else
					intPosOfWhere = 0
					If Left(UCase(strQueryWhere), 4) = "AND " Then
						intStartWhere = 5
					End If
					If Left(UCase(strQueryWhere), 3) = "OR " Then
						intStartWhere = 4
					End If
				End If
				' intStartWhere is where the text starts once the leading AND or OR is dropped,
				' which is needed when no earlier condition exists. For example, "AND A.Y = 1"
				' alone gives "A.Y = 1".
				If intStartWhere > 0 Then
					gfncBuildWhere = RTrim(gfncBuildWhere)
					If gfncBuildWhere = "" Then
						gfncBuildWhere = Mid(strQueryWhere, intStartWhere)
					Else
						gfncBuildWhere = gfncBuildWhere & " " & Trim(strQueryWhere)
					End If
				End If
			End If
		End If
		
		' This runs after the note condition is appended, so gsubAddSelection gets the complete
		' text. Type V queries skip it.
		If gfncQueryType(strQueryID) <> "V" Then
			gsubAddSelection(gfncQueryEntity(strQueryID), strAccess, gfncBuildWhere)
		End If
		
	End Function
	
	
	''' <summary>
	''' Finds the grid code for an entity and query type, with type S as the default. The order is:
	''' the type default (X and V only), then the current user's own grid, then a grid shared with
	''' all users. Type Q stops after the user's own grid, and X and V stop after the shared one.
	''' Other types fall back to gfncDefaultScreen, which creates a grid when none exists.
	''' </summary>
	Public Function gfncGetGridID(ByVal strEntity As String, Optional ByVal strQUERY_TYPE As String = "") As String
		
		Dim strDescription As String
		Dim strSQL As String
		Dim strSQLBase As String
		strEntity = Trim(strEntity)
		
		gfncGetGridID = String.Empty
		
		If strEntity = String.Empty Then Return String.Empty
		
		strQUERY_TYPE = Trim(UCase(strQUERY_TYPE))
		
		If strQUERY_TYPE = String.Empty Then strQUERY_TYPE = "S"
		
		strDescription = String.Empty
		strSQLBase = "select CODE_ID from ADMGRIDH where ENTITY_ID = '" & strEntity & "' and QUERY_TYPE = '" & strQUERY_TYPE & "'"
		If strQUERY_TYPE = "X" Or strQUERY_TYPE = "V" Then
			strSQL = strSQLBase & " and TYPE_DEFAULT = 'Y'"
			strDescription = Trim(CStr(gfncGetDataItemFromSQL(strSQL, "", "S")))
		End If
		If strDescription <> String.Empty Then Return strDescription
		
		strSQL = strSQLBase & " and USER_ID = '" & USER_ID & "'"
		strDescription = Trim(CStr(gfncGetDataItemFromSQL(strSQL, "", "S")))
		If strDescription <> String.Empty Then Return strDescription
		If strQUERY_TYPE = "Q" Then Return String.Empty
		
		strSQL = strSQLBase & " and ACCESS_BY_ALL = 'Y'"
		strDescription = Trim(CStr(gfncGetDataItemFromSQL(strSQL, "", "S")))
		If strDescription <> String.Empty Then Return strDescription
		If strQUERY_TYPE = "X" Or strQUERY_TYPE = "V" Then Return String.Empty
		
		Dim grid As String
		grid = gfncDefaultScreen(strEntity, strQUERY_TYPE)
		gfncGetGridID = Trim(grid)
	End Function

	
	''' <summary>
	''' Returns the current user's grid code for the entity and type, creating it first when
	''' missing. The lookup is repeated after creation, so the result reflects whatever
	''' gsubCreateDefaultScreen stored.
	''' </summary>
	Public Function gfncDefaultScreen(ByVal strEntity As String, Optional ByVal strQUERY_TYPE As String = "") As String
		
		Dim strSQL As String
		Dim strDescription As String
		
		strEntity = Trim(strEntity)
		strQUERY_TYPE = Trim(UCase(strQUERY_TYPE))
		
		If strQUERY_TYPE = String.Empty Then strQUERY_TYPE = "S"
		
		strSQL = "select CODE_ID from ADMGRIDH where USER_ID = '" & USER_ID & "' and ENTITY_ID = '" & strEntity & "' and QUERY_TYPE = '" & strQUERY_TYPE & "'"
		
		strDescription = String.Empty
		strDescription = Trim(UCase(CStr(gfncGetDataItemFromSQL(strSQL, "", "S"))))
		
		If strDescription = String.Empty Then
			gsubCreateDefaultScreen(strEntity, strQUERY_TYPE)
		End If
		
		gfncDefaultScreen = Trim(UCase(CStr(gfncGetDataItemFromSQL(strSQL, "", "S"))))
		
	End Function
	
	' Sets up a default screen data item for the station
	
	Private Sub gsubCreateDefaultScreen(ByVal strEntity As String, Optional ByVal strQUERY_TYPE As String = "")
		
		Dim adoGRIDH As ADODB.Recordset
		Dim strSQL As String
		Dim strGridHDR As String
		Dim strDescription As String
		
		strEntity = Trim(UCase(strEntity))
		strQUERY_TYPE = Trim(UCase(strQUERY_TYPE))
		
		If strQUERY_TYPE = String.Empty Then strQUERY_TYPE = "S"
		
		' The new header always takes its code from the global GRID_ID, whatever the entity or
		' type.
		strGridHDR = GRID_ID
		
		' The filter values serve only to open an updatable ADMGRIDH recordset through rsDataMnt
		' for the AddNew below.
		strSQL = "select * from ADMGRIDH where USER_ID = 'ZZZZZZZZZZ' and CODE_ID = 'ZZZZZZZZZZ'"

		adoGRIDH = New ADODB.Recordset
		adoGRIDH = rsDataMnt(strSQL)
		adoGRIDH.AddNew()
		
		gsubSetValue(CType(adoGRIDH.Fields("USER_ID"), ADODB.Field), USER_ID)
		
		gsubSetValue(CType(adoGRIDH.Fields("CODE_ID"), ADODB.Field), strGridHDR)
		
		gsubSetValue(CType(adoGRIDH.Fields("ENTITY_ID"), ADODB.Field), strEntity)
		
		strDescription = gfncGetEntry(Left(strEntity, 3), strEntity)
		If strDescription <> String.Empty Then
			' The description is the third "="-separated part of the gfncGetEntry text, so that
			' text must contain at least two "=" signs. For example, "a=b=Employees" gives
			' "Employees".
			strDescription = strDescription.Split(New Char() {"="c})(2)
		End If
		strDescription = Trim(strDescription)
		If strDescription = String.Empty Then strDescription = "Default Screen " & strEntity
		gsubSetValue(CType(adoGRIDH.Fields("Description"), ADODB.Field), strDescription)
		
		gsubSetValue(CType(adoGRIDH.Fields("QUERY_TYPE"), ADODB.Field), strQUERY_TYPE)
		adoGRIDH.Update()
		gsubCloseRecordSet(adoGRIDH)
		
		'UPGRADE_NOTE: Object adoGRIDH may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		adoGRIDH = Nothing
		
		adoGRIDH = rsDataMnt("select * from ADMGRIDD where CODE_ID = '" & strGridHDR & "'")
		
		Dim blnResult As Boolean
		
		' Columns are created only when no ADMGRIDD rows exist yet for this code, for any user.
		' Type C tries the card list, other types except Q try the screen list. When no predefined
		' list applies, every entity field is added from the DEF route.
		If adoGRIDH.EOF = True Then
			
			blnResult = False
			
			If strQUERY_TYPE = "C" Then
				
				blnResult = gfncPreDefinedDefaultCard(strGridHDR, strEntity)
				
			ElseIf strQUERY_TYPE <> "Q" Then
				
				blnResult = gfncPreDefinedDefaultScreen(strGridHDR, strEntity)
				
				
			End If
			
			If blnResult = False Then
				
				gsubGetDefaultScreenFromDEF(strGridHDR, strEntity)
				
			End If
			
		End If
		
		gsubCloseRecordSet(adoGRIDH)
		
	End Sub
	
	
	''' <summary>
	''' Only PNLEMPMST has a card field list, so for any other entity this returns False and the
	''' caller uses the DEF route.
	''' </summary>
	Private Function gfncPreDefinedDefaultCard(ByVal strCODE_ID As String, ByVal strEntity As String) As Boolean
		' Get default screen for card input or amend
		
		Dim strFieldList As String
		
		strFieldList = String.Empty
		
		strCODE_ID = Trim(strCODE_ID)
		strEntity = Trim(strEntity)
		
		If strEntity = "PNLEMPMST" Then
			strFieldList = "EMP_ID,TITLE_ID,INITIALS,SURNAME,FORENAME,PREVNAME,KNOWNAS,LETTERS,DATE_BIRTH,SORT_ID"
		End If
		
		If strFieldList <> String.Empty Then
			Call gsubCreatePreDefinedDefault(strCODE_ID, strEntity, strFieldList)
			Return True
		Else
			Return False
		End If
	End Function
	
	
	Private Function gfncPreDefinedDefaultScreen(ByVal strCODE_ID As String, ByVal strEntity As String) As Boolean
		
		Dim strFieldList As String
		strFieldList = String.Empty
		
		strCODE_ID = Trim(strCODE_ID)
		strEntity = Trim(strEntity)
		
		' Stipulate the fields for specific entities
		
		If strEntity = "PAYCON" Then
			strFieldList = "CODE_ID,DESCRIPTION,START_DATE,END_DATE"
		ElseIf strEntity = "PAYEMPTPC" Then
			strFieldList = "EMP_ID,SEQ_ID,YEAR_ID,BASIC_CONTS,ADD_CONT,CONT_SAL"
		ElseIf strEntity = "PAYEMPTPI" Then
			strFieldList = "EMP_ID,SEQ_ID,YEAR_ID,TYPE_ID,START_DATE,END_DATE"
		ElseIf strEntity = "PNLEMPMST" Then
			strFieldList = "EMP_ID,FORENAME,SURNAME,LOC_ID,DEPT_ID"
		ElseIf strEntity = "PNLEMPDAY" Then
			strFieldList = "EMP_ID,STATUS_ID,SEQ_ID"
		ElseIf strEntity = "PNLEMPHST" Then
			strFieldList = "EMP_ID,SEQ_ID,START_DATE,END_DATE,STATUS_ID,JOB_ID,SAL_GRD_ID,WTE_ID"
		ElseIf strEntity = "PNLEMPTRAC" Then
			strFieldList = "EMP_ID,SEQ_ID,DETAIL_ID,ANAL_PCNT"
		ElseIf strEntity = "PNLVACANT" Then
			strFieldList = "CODE_ID,DESCRIPTION,REFERENCE_ID,APPDATE,FILL_DATE,JOB_ID,DEPT_ID,CURRENT_ID,INT_DATE,NOTE_ID"
		ElseIf strEntity = "PNLCAND" Then
			strFieldList = "SEQ_ID,CAN_FORENAME,CAN_SURNAME,CAN_INITS,STAGE_ID,CAN_DOB,SEX_ID,NOTE_ID"
		ElseIf strEntity = "PNLCANDH" Then
			strFieldList = "SEQ_ID,FORENAME,SURNAME,INITS,DOB,SEX_ID"
		ElseIf strEntity = "PNLVACRES" Then
			strFieldList = "SEQ_ID,RESOURCE_ID,DESCRIPTION,RESOURCE_COST,NOTE_ID"
		ElseIf strEntity = "PNLCANQUA" Then
			strFieldList = "SEQ_ID,TYPE_ID,ANALYSIS_ID,START_DATE,TO_DATE,Q_SUBJECT,Q_LOCATION,Q_GRADE,NOTE_ID"
		ElseIf strEntity = "PNLVACST" Then
			strFieldList = "SEQ_ID,STAGE_ID,TEMPLATE_ID,NOTE_ID"
		ElseIf strEntity = "PNLVACINT" Then
			strFieldList = "CANDIDATE_ID,INTERVIEW_ID,IV_DATE,LOCATION_ID,NOTE_ID,SLOT_ID,STAGE_ID"
		ElseIf strEntity = "PNLSDEVENT" Then
			strFieldList = "CODE_ID,DESCRIPTION,STATUS_ID,TYPE_ID,TRAIN_ID,ACH_ID,LOCATION,START_DATE,START_TIME,END_DATE,END_TIME,DURATION,REF1,REF2,REF3,ORG_COST,CONT_COST,TOTAL_COST"
		ElseIf strEntity = "PNLSDCOST" Then
			strFieldList = "SEQ_ID,DESCRIPTION,SD_COST,SPLIT_ID,TP_PAID,PAID_BY,TP_NAME"
		ElseIf strEntity = "PNLEMPREQ" Then
			strFieldList = "SEQ_ID,DESCRIPTION,EMP_ID,TRAIN_ID,EVENT_ID,STATUS_ID,PRIORITY_ID,BY_DATE,REVIEW_DATE,APP_SEQ_ID,AUTHORISED_ID, "
		ElseIf strEntity = "PAYORGS" Then
			strFieldList = "CODE_ID,DESCRIPTION,REFERENCE_ID,CONFIG_FILE,SS_SUB_DOMAIN,COMPANY_ID,TEMPLATE_ID,RESP_USER_ID,FOLDER_ID,CATEGORY_ID,PAY_DATE_DAY,PAY_LOCK_DAY,LAST_ACTION_ID"
		End If

		' An entity with no fixed list still gets CODE_ID and DESCRIPTION when both columns exist.
		If strFieldList = String.Empty Then
			If gfncFieldExists(strEntity & ".CODE_ID") Then
				If gfncFieldExists(strEntity & ".DESCRIPTION") Then
					strFieldList = "CODE_ID,DESCRIPTION"
				End If
			End If
		End If

		If strFieldList <> String.Empty Then
			Call gsubCreatePreDefinedDefault(strCODE_ID, strEntity, strFieldList)
			Return True
		Else
			Return False
		End If
	End Function
	
	
	''' <summary>
	''' Writes one included ADMGRIDD row per comma-separated field, prefixed with the entity. It
	''' does nothing when the user already has rows for this code. strFieldList is ByRef and is
	''' consumed to empty by the loop.
	''' </summary>
	Private Sub gsubCreatePreDefinedDefault(ByVal strCODE_ID As String, ByVal strEntity As String, ByRef strFieldList As String)
		
		Dim intCharList As Integer
		Dim strItem As String
		
		Dim bolSuccess As Boolean

		Dim strQueryType As String
		Dim strSQL As String
		Dim adoGRIDD As ADODB.Recordset
		Dim intLoop As Integer = 0
		Dim intFunctionCount As Integer = 0

		strCODE_ID = Trim(strCODE_ID)
		strEntity = Trim(strEntity)
		strFieldList = Trim(strFieldList)

		strQueryType = gfncQueryType(strCODE_ID)

		strSQL = "select * from ADMGRIDD where USER_ID = '" & USER_ID & "' and CODE_ID = '" & strCODE_ID & "'"
		adoGRIDD = New ADODB.Recordset

		adoGRIDD = rsDataMnt(strSQL)
		If adoGRIDD.EOF = False Then
			gsubCloseRecordSet(adoGRIDD)
			Exit Sub
		End If

		'Populate grid with fields from list
		While strFieldList <> String.Empty
			' The position counts every list element, including blank or inaccessible ones. For
			' example, "A,,B" gives positions 1 and 3.
			intLoop = intLoop + 1
			intCharList = InStr(1, strFieldList, ",", CompareMethod.Text)
			If intCharList > 0 Then
				intCharList = intCharList - 1
				strItem = Mid(strFieldList, 1, intCharList)
				intCharList = intCharList + 2
				strFieldList = Mid(strFieldList, intCharList)
			Else
				strItem = strFieldList
				strFieldList = String.Empty
			End If

			strItem = Trim(strItem)
			bolSuccess = False
			' Blank elements, such as the one after the trailing comma in the PNLEMPREQ list, are
			' skipped.
			If strItem <> String.Empty Then
				strItem = strEntity & "." & strItem
				bolSuccess = True
			End If
			If bolSuccess = True Then
				bolSuccess = gfncAccessToField(strItem)
			End If
			If bolSuccess = True Then
				adoGRIDD.AddNew()
				gsubSetValue(CType(adoGRIDD.Fields("USER_ID"), ADODB.Field), USER_ID)
				gsubSetValue(CType(adoGRIDD.Fields("CODE_ID"), ADODB.Field), strCODE_ID)
				gsubSetValue(CType(adoGRIDD.Fields("ITEM_ID"), ADODB.Field), strItem)
				gsubSetValue(CType(adoGRIDD.Fields("INCLUDE_YN"), ADODB.Field), "Y")
				gsubSetValue(CType(adoGRIDD.Fields("COLUMN_POSITION"), ADODB.Field), intLoop)
				gsubSetValue(CType(adoGRIDD.Fields("QUERY_FUNCTION"), ADODB.Field), String.Empty)
				gsubSetValue(CType(adoGRIDD.Fields("QUERY_VALUE"), ADODB.Field), String.Empty)

				' Card grids number their fields in QUERY_FUNCTION, padded to three digits: 1
				' becomes "001", and 100 stays "100".
				If strQueryType = "C" Then
					intFunctionCount = intFunctionCount + 1
					Dim strFunctionCount As String
					strFunctionCount = intFunctionCount
					strFunctionCount = UCase(Trim(strFunctionCount))
					Do While Mid(strFunctionCount, 3, 1) = String.Empty
						strFunctionCount = "0" & strFunctionCount
					Loop
					gsubSetValue(CType(adoGRIDD.Fields("QUERY_FUNCTION"), ADODB.Field), strFunctionCount)
				End If
			End If
		End While
		
		adoGRIDD.Update()
		
		gsubCloseRecordSet(adoGRIDD)
	End Sub
	
	
	' Creates grid selection list for sql generation from the referenced grid definition screen
	
	Public Sub gsubGetDefaultScreenFromDEF(ByVal strCODE_ID As String, ByVal strENTITY_ID As String)
		
		' The DEF route runs only when the current user has no rows for this code. It then adds
		' every accessible field as included.
		strCODE_ID = UCase(Trim(strCODE_ID))
		strENTITY_ID = UCase(Trim(strENTITY_ID))
		
		If strDataExists("select CODE_ID from ADMGRIDD where USER_ID = '" & USER_ID & "' and CODE_ID = '" & strCODE_ID & "'") = "N" Then
			
			gsubSetAllFieldsFromDEF(strCODE_ID, strENTITY_ID, True)
			
		End If
		
	End Sub
	
	' Default with any columns from the specified DEFN grid definition for grid
	' definition.
	
	Public Sub gsubSetAllFieldsFromDEF(ByVal strCODE_ID As String, ByVal strENTITY_ID As String, Optional ByVal bolIncluded As Boolean = False, Optional ByVal bolUDF As Boolean = False)
		
		' Adds an ADMGRIDD row for each accessible field of the entity that the grid does not yet
		' hold, under any user. The owner is the header's user, or the current user when the
		' header has none. SEQ_ID fields are always included. When INCLUDE_UDF and bolUDF are both
		' set, it also adds the entity's user-defined fields of the listed types.
		Dim adoRESTRICTIONS As ADODB.Recordset
		
		Dim strItemID As String
		Dim strSQL As String
		Dim intLoop As Integer
		Dim strENTITY_FIELDS() As String
		Dim strUSER As String
		
		Dim adoUDFS As ADODB.Recordset
		Dim adoUDFDEFS As ADODB.Recordset
		
		adoUDFS = New ADODB.Recordset
		adoUDFDEFS = New ADODB.Recordset
		
		If INCLUDE_UDF = False Then
			bolUDF = False
		End If
		
		strCODE_ID = UCase(Trim(strCODE_ID))
		strENTITY_ID = UCase(Trim(strENTITY_ID))
		
		strENTITY_FIELDS = gfncFieldList(strENTITY_ID)
		
		' New rows are owned by the grid header's user, so rows added for another user's grid stay
		' with that grid.
		strUSER = gfncQueryUser(strCODE_ID)
		If strUSER = String.Empty Then
			strUSER = USER_ID
		End If
		
		If IsNothing(strENTITY_FIELDS) = False Then
			For intLoop = LBound(CType(strENTITY_FIELDS, Array)) To UBound(CType(strENTITY_FIELDS, Array))
				strItemID = strENTITY_FIELDS(intLoop)
				strItemID = Trim(strItemID)
				strItemID = strENTITY_ID & "." & strItemID
				If strItemID <> String.Empty And gfncAccessToField(strItemID) = True Then
					strSQL = "select * from ADMGRIDD where CODE_ID = '" & strCODE_ID & "' and ITEM_ID = '" & strItemID & "'"
					
					adoRESTRICTIONS = New ADODB.Recordset
					adoRESTRICTIONS = rsDataMnt(strSQL)
					
					If adoRESTRICTIONS.EOF = True Then
						adoRESTRICTIONS.AddNew()
						gsubSetValue(CType(adoRESTRICTIONS.Fields("USER_ID"), ADODB.Field), strUSER)
						gsubSetValue(CType(adoRESTRICTIONS.Fields("CODE_ID"), ADODB.Field), strCODE_ID)
						gsubSetValue(CType(adoRESTRICTIONS.Fields("ITEM_ID"), ADODB.Field), strItemID)
						' added to make all selection codes included
						If bolIncluded = True Then
							gsubSetValue(CType(adoRESTRICTIONS.Fields("INCLUDE_YN"), ADODB.Field), "Y")
						Else
							gsubSetValue(CType(adoRESTRICTIONS.Fields("INCLUDE_YN"), ADODB.Field), "N")
						End If
						' SEQ_ID is included even when bolIncluded is False.
						If Right(strItemID, 7) = ".SEQ_ID" Then
							gsubSetValue(CType(adoRESTRICTIONS.Fields("INCLUDE_YN"), ADODB.Field), "Y")
						End If
						gsubSetValue(CType(adoRESTRICTIONS.Fields("QUERY_FUNCTION"), ADODB.Field), String.Empty)
						gsubSetValue(CType(adoRESTRICTIONS.Fields("QUERY_VALUE"), ADODB.Field), String.Empty)
						adoRESTRICTIONS.Update()
					End If
					
					gsubCloseRecordSet(adoRESTRICTIONS)
				End If
			Next intLoop
			
			If bolUDF = True Then
				' UDF categories are chosen by the current variation, the first three letters of
				' the entity as the module, and the entity itself.
				strSQL = "select * from ADMUDCAT where VARIATION_ID = '" & VARIATION_ID & "' and MODULE_ID = '" & Left(strENTITY_ID, 3) & "' and ENTITY_ID = '" & strENTITY_ID & "'"
				If gfncEnquiryRecordSet(strSQL, adoUDFS) = True Then
					While adoUDFS.EOF = False And adoUDFS.BOF = False
						
						strSQL = "select * from ADMUDDEF" & " where CAT_SEQ_ID = " & gfncGetValue(CType(adoUDFS.Fields("CAT_SEQ_ID"), ADODB.Field)) & " and TYPE_ID IN ('S', 'V', 'I', 'D', 'B','X')"

						If gfncEnquiryRecordSet(strSQL, adoUDFDEFS) = True Then
							While adoUDFDEFS.EOF = False And adoUDFDEFS.BOF = False
								' UDF items are named ENTITY.UDF_category_definition, for example
								' "PNLEMPMST.UDF_3_12". This is the form that gfncBuildSelect and
								' gfncBuildWhere exclude, and that gfncQueryHasUDF detects.
								strItemID = strENTITY_ID & ".UDF_" & gfncGetValue(CType(adoUDFDEFS.Fields("CAT_SEQ_ID"), ADODB.Field)) & "_" & gfncGetValue(CType(adoUDFDEFS.Fields("ud_seq_id"), ADODB.Field))
								strSQL = "select * from ADMGRIDD where CODE_ID = '" & strCODE_ID & "' and ITEM_ID = '" & strItemID & "'"
								adoRESTRICTIONS = New ADODB.Recordset
								adoRESTRICTIONS = rsDataMnt(strSQL)

								If adoRESTRICTIONS.EOF = True Then
									adoRESTRICTIONS.AddNew()
									gsubSetValue(CType(adoRESTRICTIONS.Fields("USER_ID"), ADODB.Field), strUSER)
									gsubSetValue(CType(adoRESTRICTIONS.Fields("CODE_ID"), ADODB.Field), strCODE_ID)
									gsubSetValue(CType(adoRESTRICTIONS.Fields("ITEM_ID"), ADODB.Field), strItemID)

									If bolIncluded = True Then
										gsubSetValue(CType(adoRESTRICTIONS.Fields("INCLUDE_YN"), ADODB.Field), "Y")
									Else
										gsubSetValue(CType(adoRESTRICTIONS.Fields("INCLUDE_YN"), ADODB.Field), "N")
									End If

									gsubSetValue(CType(adoRESTRICTIONS.Fields("QUERY_FUNCTION"), ADODB.Field), String.Empty)
									gsubSetValue(CType(adoRESTRICTIONS.Fields("QUERY_VALUE"), ADODB.Field), String.Empty)

									adoRESTRICTIONS.Update()
								End If
								gsubCloseRecordSet(adoRESTRICTIONS)

								adoUDFDEFS.MoveNext()
							End While

							gsubCloseRecordSet(adoUDFDEFS)
						End If

						adoUDFS.MoveNext()
					End While
				End If
				
				gsubCloseRecordSet(adoUDFS)
				
			End If
			
		End If
		
	End Sub
	
End Module
