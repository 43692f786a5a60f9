Option Strict Off
Option Explicit On

Imports System.IO
Imports Xunit
Imports GarraRia

''' <summary>
''' The shared core's rules: argument strings, values on a recordset, parameters in
''' the seeded database (started by database/start.sh), the licence refusal, password hashing.
''' </summary>
Public Class ArgumentTests

    ''' <summary>
    ''' The argument string starts empty, so after the two calls it holds exactly the two tags in
    ''' the order they were added.
    ''' </summary>
    <Fact>
    Public Sub AddedArgumentsAreReadBackByName()
        Dim strData As String = String.Empty
        ' gsubAddArgument changes the string passed to it: each call appends one
        ' <NAME>value</NAME> pair.
        HRGlobalFunctions.gsubAddArgument(strData, "EMP_ID", "000123")
        HRGlobalFunctions.gsubAddArgument(strData, "MODE", "A")
        Assert.Equal("<EMP_ID>000123</EMP_ID><MODE>A</MODE>", strData)
        ' The lookup ignores case, so asking for "mode" finds the MODE tag.
        Assert.Equal("A", HRGlobalFunctions.gfncGetArgument(strData, "mode"))
        ' A tag that is not there reads back as an empty string, not Nothing, so callers can
        ' compare the result without a null check.
        Assert.Equal(String.Empty, HRGlobalFunctions.gfncGetArgument(strData, "SEQ_ID"))
    End Sub

    <Fact>
    Public Sub FirstTagWinsAndNumbersAreFiltered()
        ' There are two AMOUNT tags, and the first has a space before its closing tag. This shows
        ' which tag is read and how its text is trimmed.
        Dim strData As String = "<AMOUNT>-1.2.3a </AMOUNT><AMOUNT>9</AMOUNT>"
        ' With no type given, the first tag's text comes back trimmed but otherwise as stored,
        ' extra points and letter included.
        Assert.Equal("-1.2.3a", HRGlobalFunctions.gfncGetArgument(strData, "AMOUNT"))
        ' Type "N" keeps only a number: the sign and the first decimal point stay, and the later
        ' point and the letter go. So "-1.2.3a" becomes "-1.23".
        Assert.Equal("-1.23", HRGlobalFunctions.gfncGetArgument(strData, "AMOUNT", "N"))
    End Sub

End Class

''' <summary>
''' Covers how an ADO XML rowset sent inside an Arguments envelope becomes a navigator that stands
''' on its rows.
''' </summary>
Public Class XmlRowsetTests

    <Fact>
    Public Sub RowsetAnswerStandsOnTheFirstRowAndAnErrorGivesNothing()
        ' A rowset in ADO's persisted rs/z form, holding two rows that differ only in EMP_ID.
        Dim strRowset As String = "<xml xmlns:rs='urn:schemas-microsoft-com:rowset' xmlns:z='#RowsetSchema'><rs:data><z:row EMP_ID='1'/><z:row EMP_ID='2'/></rs:data></xml>"
        ' The rowset travels inside the XML_DATA tag of an Arguments envelope.
        Dim objRows = HRGlobalFunctions.GetADODBXMLData("<Arguments><XML_DATA>" & strRowset & "</XML_DATA></Arguments>")
        ' The navigator comes back already on the first z:row, so its attributes can be read
        ' without calling MoveToNext first.
        Assert.Equal("1", objRows.GetAttribute("EMP_ID", String.Empty))
        ' MoveToNext steps to the next row; True shows a second row was there.
        Assert.True(objRows.MoveToNext())
        Assert.Equal("2", objRows.GetAttribute("EMP_ID", String.Empty))
        ' An ERROR tag makes the answer Nothing, even though a valid rowset follows it in the same
        ' envelope.
        Assert.Null(HRGlobalFunctions.GetADODBXMLData("<Arguments><ERROR>Invalid SQL</ERROR>" & strRowset & "</Arguments>"))
        ' A rowset with both rows removed also gives Nothing, so callers test for Nothing rather
        ' than for an empty set.
        Assert.Null(HRGlobalFunctions.GetADODBXMLData(Replace(strRowset, "<z:row EMP_ID='1'/><z:row EMP_ID='2'/>", "")))
    End Sub

End Class

''' <summary>
''' Checks the value helpers on a recordset built in memory, so these tests need no database.
''' </summary>
Public Class RecordsetValueTests

    ''' <summary>
    ''' Gives each test a fresh editable record: a 40-character text field and a timestamp field,
    ''' opened and positioned on a new row.
    ''' </summary>
    Private Function fncRecordset() As ADODB.Recordset
        Dim rsData As New ADODB.Recordset
        rsData.Fields.Append("NAME", ADODB.DataTypeEnum.adVarChar, 40)
        rsData.Fields.Append("START_DATE", ADODB.DataTypeEnum.adDBTimeStamp)
        ' Open with no connection builds the recordset from the fields appended above, so every
        ' Append must come before this call.
        rsData.Open()
        ' AddNew supplies the current row whose Fields the tests assign to.
        rsData.AddNew()
        Return rsData
    End Function

    <Fact>
    Public Sub EmptyValueIsStoredAsNullAndReadAsEmpty()
        Dim rsData As ADODB.Recordset = fncRecordset()
        ' Text that is only blanks is stored as DBNull, not as an empty string.
        HRDataFunctions.gsubSetValue(rsData.Fields("NAME"), "  ")
        Assert.True(IsDBNull(rsData.Fields("NAME").Value))
        ' Reading the null back gives an empty string, so blank text round-trips as blank.
        Assert.Equal(String.Empty, HRDataFunctions.gfncGetValue(rsData.Fields("NAME")))
    End Sub

    <Fact>
    Public Sub DateTextInTheGivenFormatIsStoredAsADate()
        Dim rsData As ADODB.Recordset = fncRecordset()
        ' The third argument is the format used to parse the text. Read as dd/MM/yyyy,
        ' "25/12/2024" is 25 December; there is no month 25.
        HRDataFunctions.gsubSetValue(rsData.Fields("START_DATE"), "25/12/2024", "dd/MM/yyyy")
        Assert.Equal(New Date(2024, 12, 25), CDate(rsData.Fields("START_DATE").Value))
        Dim strValue As String = String.Empty
        ' gsubGetValue fills its second argument, formatting the stored date with the given
        ' pattern, so 25 December 2024 becomes "2024-12-25".
        HRDataFunctions.gsubGetValue(rsData.Fields("START_DATE"), strValue, "yyyy-MM-dd")
        Assert.Equal("2024-12-25", strValue)
    End Sub

End Class

''' <summary>
''' Tests that read and write the seeded database through the connection that the fixture sets up
''' once for the class.
''' </summary>
Public Class DatabaseTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' The fixture parameter only makes xUnit build the fixture first; the fixture stores the
    ''' environment globally, so nothing is kept here.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
    End Sub

    <Fact>
    Public Sub SeededParameterIsRead()
        ' Passing an empty first argument still finds the seeded JSE ORG_ID parameter.
        Assert.Equal("SELVOZA", HRDataFunctions.gGetParameter(String.Empty, "JSE", "ORG_ID"))
        ' A parameter with no row returns the default passed as the fourth argument.
        Assert.Equal("fallback", HRDataFunctions.gGetParameter("UK", "ADM", "NO_SUCH_PARAM", "fallback"))
    End Sub

    <Fact>
    Public Sub WrittenParameterIsAddedThenUpdated()
        ' The first write of this key adds the row and returns True.
        Assert.True(HRDataFunctions.gSetParameter("UK", "PAY", "YEARSTART", "2025-04-06"))
        ' The row is stored under variation SELV although the call named UK, and a value in date
        ' form is typed D.
        Assert.Equal("D", HRDataFunctions.gfncGetDataItemFromSQL("SELECT PARAM_TYPE FROM ADMCNTRL WHERE VARIATION_ID = 'SELV' AND MODULE_ID = 'PAY' AND PARAM_ID = 'YEARSTART'"))
        ' A second write to the same key updates the row instead of adding another, so the read
        ' returns the newer value.
        Assert.True(HRDataFunctions.gSetParameter("UK", "PAY", "YEARSTART", "2026-04-06"))
        Assert.Equal("2026-04-06", HRDataFunctions.gGetParameter("UK", "PAY", "YEARSTART"))
    End Sub

    <Fact>
    Public Sub CounterParameterGivesTheNextNumber()
        ' The first number is whatever the database holds, so the test reruns cleanly. Each call
        ' must both return the counter and advance it, so two calls give n and n + 1.
        Dim lngFirst As Long = CLng(HRDataFunctions.strNextSeq("ADM", "ADRES_ID"))
        Assert.Equal(lngFirst + 1, CLng(HRDataFunctions.strNextSeq("ADM", "ADRES_ID")))
    End Sub

    <Fact>
    Public Sub LongParameterIsKeptInANote()
        ' A 300-character value, passed to the note-backed store.
        Dim strOrder As String = New String("Q"c, 300)
        Assert.True(HRDataFunctions.gSetParameterViaNoteId("ADMIN", "VAR", "QEB_ORDER", strOrder))
        ' The plain parameter then holds only a number, not the text itself.
        Assert.True(IsNumeric(HRDataFunctions.gGetParameter("ADMIN", "VAR", "QEB_ORDER")))
        ' Reading through the note gives back all 300 characters unchanged.
        Assert.Equal(strOrder, HRDataFunctions.gGetParameterViaNoteId("ADMIN", "VAR", "QEB_ORDER"))
    End Sub

    <Fact>
    Public Sub UnreadableLicenceKeyIsRefused()
        ' Stores a licence key that the check cannot read.
        HRDataFunctions.gSetParameter(String.Empty, "JSE", "ORG_SEK", "PMBACMGOAHMKFIHB")
        ' With that key the check returns False and resets the licence state, as the next two
        ' asserts show.
        Assert.False(HRCryptoFunctions.gfncAccRec())
        ' Every flag in the allowed-modules string is 0, so no module is enabled.
        Assert.Equal(New String("0"c, 17), HRCryptoFunctions.SEK.AllowedModules)
        ' The expiry date lies in the past, so any date check refuses as well.
        Assert.True(HRCryptoFunctions.SEK.ExpiryDate < Date.Now)
        ' The organisation id computed from the name no longer matches the seeded ORG_ID.
        Assert.NotEqual("SELVOZA", HRCryptoFunctions.gfncComputeORG_ID("Selvoza College"))
    End Sub

    <Fact>
    Public Sub SeededAdministratorPasswordMatchesItsHash()
        ' The salt and the stored hash both come from the seeded ADMIN row in ADMUSER.
        Dim strSalt As String = HRDataFunctions.gfncGetDataItem("ADMUSER", "ADMIN", "PASSWORD_SALT", "USER_ID")
        ' Hashing the known password with that salt must give exactly the stored hash, so
        ' EncodePassword gives the same output for the same password and salt.
        Assert.Equal(HRDataFunctions.gfncGetDataItem("ADMUSER", "ADMIN", "PASSWORD_ID", "USER_ID"), HRCryptoFunctions.EncodePassword("Selvoza#2026", strSalt))
        Assert.True(HRGlobalFunctions.gfncAdministrator("ADMIN"))
    End Sub

    <Fact>
    Public Sub DateVariablesResolveToTheirDates()
        Dim datToday As Date = Date.Today
        ' The academic-year variables are worked out from this week-one start, which is set to 1
        ' September 2025.
        HRDataFunctions.gSetParameter(String.Empty, "PAY", "WEEK1START", "01/09/2025")
        ' Each variable resolves against today's date and comes back in the form gfncDateToDB
        ' gives, so the asserts compare strings, not dates.
        Assert.Equal(HRDataFunctions.gfncDateToDB(New Date(datToday.Year, datToday.Month, 1)), HRDiaryFunctions.gfncParseDate("MONTH_START"))
        Assert.Equal(HRDataFunctions.gfncDateToDB(New Date(datToday.Year, datToday.Month, Date.DaysInMonth(datToday.Year, datToday.Month))), HRDiaryFunctions.gfncParseDate("MONTH_END"))
        ' A name wrapped in angle brackets resolves the same as a bare one: PREV_CAL_YEAR_START is
        ' 1 January of last year.
        Assert.Equal(HRDataFunctions.gfncDateToDB(New Date(datToday.Year - 1, 1, 1)), HRDiaryFunctions.gfncParseDate("<PREV_CAL_YEAR_START>"))
        Assert.Equal(HRDataFunctions.gfncDateToDB(New Date(datToday.Year + 1, 12, 31)), HRDiaryFunctions.gfncParseDate("NEXT_CAL_YEAR_END"))
        ' With week one starting on 1 September 2025, the academic year ends the day before the
        ' next 1 September, 31 August 2026, whatever today is.
        Assert.Equal(HRDataFunctions.gfncDateToDB(New Date(2026, 8, 31)), HRDiaryFunctions.gfncParseDate("ACA_YEAR_END"))
    End Sub

    <Fact>
    Public Sub CompanyIsSelectedWhenNoSettingsNameTheDynamicsServer()
        ' The finance (Dynamics) database, set at login, maps the company to its own database;
        ' the settings file that company selection reads is not there, so it names no Dynamics server.
        Dim objEnvironment = GlobalEnvironment.mobjEnvironment
        ' The current connection and settings file name are kept so the Finally block can restore
        ' them, since every test shares the environment.
        Dim strDynamics As String = objEnvironment.ConnectionString
        Dim strConfig As String = GlobalEnvironment.mstrConfigFile
        ' A company table with one row that maps finance company '1' to a database id. The HR
        ' company SELV is then pointed at company '1'.
        HRDataFunctions.gDataUpdate("CREATE TABLE IF NOT EXISTS SY01500 (CMPANYID VARCHAR(10), INTERID VARCHAR(10))")
        HRDataFunctions.gDataUpdate("INSERT INTO SY01500 (CMPANYID, INTERID) VALUES ('1', 'SELVOZA')")
        HRDataFunctions.gDataUpdate("UPDATE ADMCOMP SET MAP_TO_COMPANY_ID = '1' WHERE VARIATION_ID = 'SELV'")
        ' The finance connection is set to the test database's own connection string, so the
        ' mapping table created above can be reached through it.
        objEnvironment.ConnectionDYNAMICS(strDynamics, True)
        ' A settings file name that does not exist, so company selection finds no setting that
        ' names a finance server.
        GlobalEnvironment.mstrConfigFile = "GarraRiaTests.NoSuch.config"
        Try
            ' Selection succeeds, keeps the company code, and leaves the finance connection
            ' exactly as it was set.
            Assert.True(HRGlobalFunctions.SelectCompany("SELV"))
            Assert.Equal("SELV", objEnvironment.CompanyCode)
            Assert.Equal(strDynamics, objEnvironment.ConnectionDYNAMICS)
        Finally
            ' Clears the finance connection and puts back the settings file name. Then the mapping
            ' is removed and the table dropped, so later tests see the seeded database.
            objEnvironment.ConnectionDYNAMICS(String.Empty, True)
            GlobalEnvironment.mstrConfigFile = strConfig
            HRDataFunctions.gDataUpdate("UPDATE ADMCOMP SET MAP_TO_COMPANY_ID = '' WHERE VARIATION_ID = 'SELV'")
            HRDataFunctions.gDataUpdate("DROP TABLE SY01500")
        End Try
    End Sub

    <Fact>
    Public Sub PreviousPayPeriodIsTheYearAndTwoDigitPeriod()
        ' For "M1", period 5 of 2025 gives the previous period, 4, padded to two digits after the
        ' year: "202504".
        Assert.Equal("202504", HRPAYFunctions.TEMPLATE_PREVIOUS_PERIOD("M1", 2025, 5))
    End Sub

End Class
