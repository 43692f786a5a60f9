Imports GarraRia

''' <summary>The code lists of the FE workforce screen, each read from its code table in the current company.</summary>
Public Class XRefEntities

  ''' <summary>
  ''' Every list of this class comes from here: the CODE_ID and DESCRIPTION of each row of the named
  ''' table for the current company, ordered by DESCRIPTION, both trimmed. Each call queries again;
  ''' nothing is kept between calls.
  ''' </summary>
  Private Function GetList(table As String) As List(Of XRefEntity)
    Dim list As New List(Of XRefEntity)
    ' The table name is joined into the statement text, since a marker can stand only for a value;
    ' the company is the one marker.
    Dim rs = HRDataFunctions.gfncExecute("select CODE_ID, DESCRIPTION from " & table & " where VARIATION_ID = ? order by DESCRIPTION", "", HRGlobalVariables.VARIATION_ID())
    Do While Not rs.EOF
      list.Add(New XRefEntity With {.id = Trim(HRDataFunctions.gfncGetValue(rs.Fields("CODE_ID")).ToString), .description = Trim(HRDataFunctions.gfncGetValue(rs.Fields("DESCRIPTION")).ToString)})
      rs.MoveNext()
    Loop
    Return list
  End Function

  ''' <summary>
  ''' Codes of the DfE programmes, the same table whose DESCRIPTION GetEmployeeDfeProgrammes joins
  ''' on CODE_ID.
  ''' </summary>
  Public Function GetDfeProgrammes() As List(Of XRefEntity)
    Return GetList("PNLFEWDFEPROG")
  End Function
  Public Function GetGenders() As List(Of XRefEntity)
    Return GetList("PNLFEWGEN")
  End Function
  Public Function GetEthnicities() As List(Of XRefEntity)
    Return GetList("PNLFEWETHN")
  End Function
  ''' <summary>
  ''' Reads PNLSEX, a table outside the PNLFEW set; the two HR lists below likewise read PNLDISAB
  ''' and PNLETHNIC.
  ''' </summary>
  Public Function GetHRGenders() As List(Of XRefEntity)
    Return GetList("PNLSEX")
  End Function
  Public Function GetHRDisabilities() As List(Of XRefEntity)
    Return GetList("PNLDISAB")
  End Function
  Public Function GetHREthnicities() As List(Of XRefEntity)
    Return GetList("PNLETHNIC")
  End Function
  Public Function GetDisabilities() As List(Of XRefEntity)
    Return GetList("PNLFEWDISAB")
  End Function
  Public Function GetNumberOfContracts() As List(Of XRefEntity)
    Return GetList("PNLFEWNUMCONTRACTS")
  End Function
  Public Function GetRoles() As List(Of XRefEntity)
    ' Role codes only; GetJobRoles gives the sub roles of each.
    Return GetList("PNLFEWROL")
  End Function
  Public Function GetSubRoles() As List(Of XRefEntity)
    Return GetList("PNLFEWSUBROLE")
  End Function
  ''' <summary>Each role's sub roles (PNLFEWSUBROLE.ROLE_ID), keyed by role.</summary>
  Public Function GetJobRoles() As Dictionary(Of String, List(Of String))
    Dim roles As New Dictionary(Of String, List(Of String))
    ' Reads PNLFEWSUBROLE like GetSubRoles, but keeps the ROLE_ID each sub role belongs to;
    ' sorting by DESCRIPTION puts each role's codes in description order.
    Dim rs = HRDataFunctions.gfncExecute("select ROLE_ID, CODE_ID from PNLFEWSUBROLE where VARIATION_ID = ? order by DESCRIPTION", "", HRGlobalVariables.VARIATION_ID())
    Do While Not rs.EOF
      Dim role As String = Trim(HRDataFunctions.gfncGetValue(rs.Fields("ROLE_ID")).ToString)
      ' The first row of a role creates its list and later rows append, so rows (R1, S2) then (R1,
      ' S1) give R1 with [S2, S1]. A role with no sub role gets no key, and indexing it raises
      ' KeyNotFoundException.
      If Not roles.ContainsKey(role) Then roles.Add(role, New List(Of String))
      roles(role).Add(Trim(HRDataFunctions.gfncGetValue(rs.Fields("CODE_ID")).ToString))
      rs.MoveNext()
    Loop
    Return roles
  End Function
  Public Function GetCurrentPositionDurations() As List(Of XRefEntity)
    Return GetList("PNLFEWPOSDUR")
  End Function
  Public Function GetFurtherEducationDurations() As List(Of XRefEntity)
    Return GetList("PNLFEWFEDUR")
  End Function
  Public Function GetReasonsForLeaving() As List(Of XRefEntity)
    Return GetList("PNLFEWREASONLEAVE")
  End Function
  Public Function GetContractTypes() As List(Of XRefEntity)
    Return GetList("PNLFEWCONTYPE")
  End Function
  Public Function GetMainSubjectsTaught() As List(Of XRefEntity)
    Return GetList("PNLFEWSUBTAUGHT")
  End Function
  Public Function GetHighestQualificationsTaught() As List(Of XRefEntity)
    Return GetList("PNLFEWHIGHQUAL")
  End Function
  Public Function GetHighestQualificationsEnglish() As List(Of XRefEntity)
    Return GetList("PNLFEWHIGHQUALENGLISH")
  End Function
  Public Function GetHighestQualificationsMaths() As List(Of XRefEntity)
    Return GetList("PNLFEWHIGHQUALMATHS")
  End Function
  Public Function GetHighestTeachingQualifications() As List(Of XRefEntity)
    Return GetList("PNLFEWHIGHTEACHQUAL")
  End Function
  Public Function GetTeacherQualificationsBeingStudied() As List(Of XRefEntity)
    Return GetList("PNLFEWHIGHTEACHQUAL")
  End Function
  Public Function GetTeacherQualificationFundings() As List(Of XRefEntity)
    Return GetList("PNLFEWQUALFUND")
  End Function
  Public Function GetProfessionalTeachingStatuses() As List(Of XRefEntity)
    Return GetList("PNLFEWTEACHSTATUS")
  End Function
  Public Function GetIndustryExperienceDurations() As List(Of XRefEntity)
    Return GetList("PNLFEWEXPDURATION")
  End Function
  Public Function GetCurrentIndustryExperiences() As List(Of XRefEntity)
    Return GetList("PNLFEWEXP")
  End Function
End Class
