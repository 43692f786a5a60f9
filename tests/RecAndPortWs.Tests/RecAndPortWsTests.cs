/*
 * Drives each service endpoint through one HostFixture that xUnit shares across the class, so
 * every test uses the same running host and signed-in user. Requests are built with Json and sent
 * through Post, Get or Send; results are checked in the reply and often in the database through
 * HostFixture.Scalar. Tests that change seeded rows restore them in finally blocks, and others use
 * Guid-suffixed values so repeated runs do not meet earlier data.
 */
using System;
using System.Net;
using System.Net.Http;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Xunit;

namespace RecAndPortWs.Tests
{
    /// <summary>
    /// Each operation of the web service over HTTP against the started host and the seeded database.
    /// </summary>
    public class RecAndPortWsTests : IClassFixture<HostFixture>
    {
        /// <summary>
        /// The same fixture instance is shared by every test of the class and disposed after the
        /// last one.
        /// </summary>
        private readonly HostFixture Ws;

        public RecAndPortWsTests(HostFixture fixture)
        {
            Ws = fixture;
        }

        /// <summary>
        /// Values that are already JTokens, such as nested Json results or JArrays, are inserted as
        /// they are; anything else is wrapped in a JValue. This lets bodies nest, as in
        /// Json(("FORM", Json(...))).
        /// </summary>
        private static JObject Json(params (string Name, object Value)[] properties)
        {
            var json = new JObject();
            foreach (var (name, value) in properties)
                json[name] = value is JToken token ? token : new JValue(value);
            return json;
        }

        [Fact]
        public void VerifyUser_SignsInAndRefusesWrongPasswordOrForeignToken()
        {
            // These fields come from the sign-in done once in the fixture's constructor.
            Assert.Equal("YES", (string)Ws.User["Verified"]);
            Assert.Equal("Jane", (string)Ws.User["Forename"]);
            Assert.False(string.IsNullOrEmpty((string)Ws.User["Token"]));

            // A wrong password is sent unsigned, as at sign-in, and must give 401.
            Assert.Equal(HttpStatusCode.Unauthorized, Ws.Post("verifyuser/", Json(("EMAIL", HostFixture.Email), ("PASSWORD", "wrong")), false).Status);
            // A bearer token cannot be checked here (no identity provider): the sign-in is refused.
            Assert.Equal(HttpStatusCode.Unauthorized, Ws.Post("verifyuser/", Json(("EMAIL", HostFixture.Email), ("TOKEN", "eyJhbGciOiJub25lIn0.e30.")), false).Status);
        }

        [Fact]
        public void BadApiSignature_IsRefusedWith401()
        {
            // Only oauth_token differs from the signed-in values, so the 401 and empty body come
            // from the signature check alone.
            var response = Ws.Send(HttpMethod.Post, "diary", Json(("ROLE", "SS")), true, "not-the-signature");
            Assert.Equal(HttpStatusCode.Unauthorized, response.Status);
            Assert.Equal("", response.Body);
        }

        [Fact]
        public void Diary_ReturnsTheUsersEntries()
        {
            var response = Ws.Post("diary", Json(("ROLE", "SS")));
            Assert.Equal(HttpStatusCode.OK, response.Status);
            // Rows of the diary come back under "data" as an array of objects keyed by column
            // name.
            var data = (JArray)JObject.Parse(response.Body)["data"];
            Assert.Contains(data, row => (string)row["DESCRIPTION"] == "Induction");
        }

        [Fact]
        public void Query_ReturnsRowsAndRefusesAnUnknownQuery()
        {
            var response = Ws.Post("query", Json(("QUERYREFERENCE", "MY_DIARY")));
            Assert.Equal(HttpStatusCode.OK, response.Status);
            var json = JObject.Parse(response.Body);
            // The reply describes its columns with name and type as well as the rows.
            Assert.Contains(json["columns"], column => (string)column["name"] == "DIARY_DATE" && (string)column["type"] == "date");
            Assert.Contains(json["data"], row => (string)row["DESCRIPTION"] == "Induction");

            // An unknown query reference is answered with 400, not with an empty result.
            Assert.Equal(HttpStatusCode.BadRequest, Ws.Post("query", Json(("QUERYREFERENCE", "NO_SUCH_QUERY"))).Status);
        }

        [Fact]
        public void Form_ReturnsDefinitionWithTheRecordsValues()
        {
            // The key of the seeded row is looked up instead of being assumed; ToString is needed
            // because Scalar returns object.
            var seqId = HostFixture.Scalar("SELECT SEQ_ID FROM WEBDIARY WHERE DESCRIPTION = 'Induction'").ToString();
            var response = Ws.Post("form", Json(("FORMREFERENCE", "DIARY_ENTRY"), ("SEQ_ID", seqId)));
            Assert.Equal(HttpStatusCode.OK, response.Status);
            var form = JObject.Parse(response.Body)["Form Definition"];
            Assert.Equal("PNLEMPDAY", (string)form["entity"]);
            Assert.Equal("Induction", (string)form["fields"]["DESCRIPTION"]["value"]);
            Assert.Equal("date", (string)form["fields"]["DIARY_DATE"]["type"]);
        }

        [Fact]
        public void Form_ReturnsTheCallersFieldsToReturn()
        {
            // The apostrophe and escaped quotes check that the caller's values come back through
            // the JSON unchanged.
            var response = Ws.Post("form", Json(("FORMREFERENCE", "DIARY_ENTRY"), ("FIELDSTORETURN", Json(("PAGE_TITLE", "Jane's \"new\" diary entry")))));
            Assert.Equal("Jane's \"new\" diary entry", (string)JObject.Parse(response.Body)["PAGE_TITLE"]);
        }

        [Fact]
        public void Form_OfACandidateFormWithoutFieldsYet()
        {
            // The form has no WEBFORMFIELD rows, so the definition must still be built with an
            // empty field set. The finally block removes the row so other tests see only seeded
            // forms.
            HostFixture.Scalar("INSERT INTO WEBFORM (FORM_ID, ENTITY, TABLE_NAME, FORM_TYPE, KEY_FIELD, FORM_DESCRIPTION) VALUES ('CAN_NEW', 'PNLCAND', 'WEBCANDIDATE', 'U', 'CANDIDATE_ID', 'New candidate form')");
            try
            {
                var form = JObject.Parse(Ws.Post("form", Json(("FORMREFERENCE", "CAN_NEW"))).Body)["Form Definition"];
                Assert.Equal("PNLCAND", (string)form["entity"]);
                Assert.Empty(form["fields"]);
            }
            finally
            {
                HostFixture.Scalar("DELETE FROM WEBFORM WHERE FORM_ID = 'CAN_NEW'");
            }
        }

        [Fact]
        public void Update_SavesTheFormToTheRecord()
        {
            // LIKE keeps matching after this test rewrites the description to "Appraisal meeting
            // moved", so reruns find the same row.
            var seqId = HostFixture.Scalar("SELECT SEQ_ID FROM WEBDIARY WHERE DESCRIPTION LIKE 'Appraisal%'").ToString();
            var response = Ws.Post("update", Json(("FORMREFERENCE", "DIARY_ENTRY"), ("SEQ_ID", seqId),
                ("FORM", Json(("DESCRIPTION", "Appraisal <b>meeting</b> moved")))));
            Assert.Equal(HttpStatusCode.OK, response.Status);
            // The reply echoes the key of the updated record.
            Assert.Equal(seqId, (string)JObject.Parse(response.Body)["SEQ_ID"]);
            // Markup is stripped from updated values.
            Assert.Equal("Appraisal meeting moved", HostFixture.Scalar("SELECT DESCRIPTION FROM WEBDIARY WHERE SEQ_ID = @p0", seqId));
        }

        [Fact]
        public void Versions_OfTheServiceAndTheBackEnd()
        {
            var version = JObject.Parse(Ws.Get("version").Body);
            Assert.Equal("RecAndPortWs", (string)version["title"]);
            Assert.Equal("1.0.0.0", (string)version["version"]);
            // The back-end version is returned as plain text, not JSON.
            Assert.StartsWith("Version: ", Ws.Get("appversion").Body);
        }

        [Fact]
        public void Passwords_ChangeResetEmailAndReset()
        {
            // The original hash is kept so the finally block restores the password whatever step
            // fails.
            var hash = HostFixture.Scalar("SELECT PASSWORD_HASH FROM WEBUSER WHERE USER_EMAIL = @p0", HostFixture.Email);
            try
            {
                // A wrong old password must be refused with 400 before the real change is tried.
                Assert.Equal(HttpStatusCode.BadRequest, Ws.Post("changepassword", Json(("OLD_PASSWORD", "wrong"), ("PASSWORD", "Changed#1"))).Status);
                var changed = Ws.Post("changepassword", Json(("OLD_PASSWORD", HostFixture.Password), ("PASSWORD", "Changed#1")));
                Assert.Equal("Password successfully changed", (string)JObject.Parse(changed.Body)["response"]);
                // A fresh unsigned sign-in with the new password proves the change was stored.
                Assert.Equal(HttpStatusCode.OK, Ws.Post("verifyuser/", Json(("EMAIL", HostFixture.Email), ("PASSWORD", "Changed#1")), false).Status);

                var sent = Ws.Post("passwordresetemail", Json(("EMAIL", HostFixture.Email), ("URL", "https://portal.example.org/reset")), false);
                Assert.Contains(HostFixture.Email, (string)JObject.Parse(sent.Body)["response"]);
                // The reset GUID written to the user row must appear in the newest queued email
                // for that address, found by EMAIL_ID DESC LIMIT 1.
                var guid = (string)HostFixture.Scalar("SELECT RESET_GUID FROM WEBUSER WHERE USER_EMAIL = @p0", HostFixture.Email);
                Assert.Contains(guid, (string)HostFixture.Scalar("SELECT EMAIL_BODY FROM WEBEMAIL WHERE EMAIL_ADDRESS = @p0 ORDER BY EMAIL_ID DESC LIMIT 1", HostFixture.Email));

                var reset = Ws.Post("passwordreset", Json(("EMAIL", HostFixture.Email), ("GUID", guid), ("NEW_PASSWORD", "Reset#2")), false);
                Assert.True((bool)JObject.Parse(reset.Body)["response"]);
                // A second reset with the same GUID returns false, so each GUID works once.
                Assert.False((bool)JObject.Parse(Ws.Post("passwordreset", Json(("EMAIL", HostFixture.Email), ("GUID", guid), ("NEW_PASSWORD", "Again#3")), false).Body)["response"]);
                Assert.Equal(HttpStatusCode.OK, Ws.Post("verifyuser/", Json(("EMAIL", HostFixture.Email), ("PASSWORD", "Reset#2")), false).Status);
            }
            finally
            {
                HostFixture.Scalar("UPDATE WEBUSER SET PASSWORD_HASH = @p0 WHERE USER_EMAIL = @p1", hash, HostFixture.Email);
            }
        }

        [Fact]
        public void MobileUpdates_UpdatesTheQueryRows()
        {
            var seqId = HostFixture.Scalar("SELECT SEQ_ID FROM WEBDIARY WHERE DESCRIPTION = 'Induction'").ToString();
            // The row writes the same description back, so the seeded data stays as it was while
            // UPDATED still counts one row.
            var response = Ws.Post("mobileupdates", Json(("queryreference", "MY_DIARY"),
                ("DATA", new JArray(Json(("SEQ_ID", seqId), ("DESCRIPTION", "Induction"))))));
            Assert.Equal("1", (string)JObject.Parse(response.Body)["RESPONSE"]["UPDATED"]);
            // The query reference may follow the data.
            response = Ws.Post("mobileupdates", Json(("DATA", new JArray(Json(("SEQ_ID", seqId), ("DESCRIPTION", "Induction")))), ("queryreference", "MY_DIARY")));
            Assert.Equal("1", (string)JObject.Parse(response.Body)["RESPONSE"]["UPDATED"]);
        }

        [Fact]
        public void Vacancies_ListsExternalOnesAndShowsOne()
        {
            // The seeded vacancy V900 must be absent from the list, and it is refused with 400
            // when asked for directly.
            var list = JObject.Parse(Ws.Get("vacancies").Body)["data"];
            Assert.Contains(list, row => (string)row["VACANCY_ID"] == "V100");
            Assert.DoesNotContain(list, row => (string)row["VACANCY_ID"] == "V900");

            // documents=true adds a documents array whose data is compared as stored base64 text.
            var vacancy = JObject.Parse(Ws.Get("vacancies/V100?documents=true").Body);
            Assert.Equal("Science Teacher", (string)vacancy["summary"]["Job title"]);
            Assert.Equal("North Campus", (string)vacancy["summary"]["Location"]);
            Assert.Equal("MPS 1-6", (string)vacancy["details"]["Salary"]);
            Assert.Equal("Sm9iIHBhY2s=", (string)vacancy["documents"][0]["data"]);

            Assert.Equal(HttpStatusCode.BadRequest, Ws.Get("vacancies/V900").Status);
        }

        [Fact]
        public void Vacancy_WithTwoGroupsShowsEachFieldOnce()
        {
            // A second field group is added to the details form for the length of this test.
            HostFixture.Scalar("INSERT INTO WEBFORMFIELD (FORM_ID, GROUP_NO, GROUP_TITLE, FIELD_NO, FIELD_NAME, FIELD_LABEL, FIELD_TYPE, MANDATORY) VALUES ('VAC_DETAILS', 2, 'Location', 1, 'LOCATION', 'Campus', 'S', 'N')");
            try
            {
                // DuplicatePropertyNameHandling.Error makes Parse throw if the reply repeats a
                // property name, so a field written once per group would fail the test. Each field
                // is keyed by its label, here Campus.
                var vacancy = JObject.Parse(Ws.Get("vacancies/V100").Body, new JsonLoadSettings { DuplicatePropertyNameHandling = DuplicatePropertyNameHandling.Error });
                Assert.Equal("MPS 1-6", (string)vacancy["details"]["Salary"]);
                Assert.Equal("North Campus", (string)vacancy["details"]["Campus"]);
            }
            finally
            {
                HostFixture.Scalar("DELETE FROM WEBFORMFIELD WHERE FORM_ID = 'VAC_DETAILS' AND GROUP_NO = 2");
            }
        }

        [Fact]
        public void VacancyApplication_ShowsTheCandidatesApplication()
        {
            // The user query parameter picks the candidate; the reply is read-only, with single
            // fields under "fields" and repeating sections under "values".
            var application = JObject.Parse(Ws.Get("vacancies/V101/application?user=sam.jones@example.org").Body);
            Assert.Equal("true", (string)application["readonly"]);
            Assert.Equal("Sam", (string)application["Personal Details"]["fields"]["CAN_FORENAME"]["value"]);
            Assert.Equal("City College", (string)application["Education"]["values"][0]["INSTITUTION"]);
        }

        [Fact]
        public void ApplyForVacancy_RecordsTheApplicationShownInTheCandidatesStatus()
        {
            // A random address makes each run create a new candidate rather than meet an earlier
            // one.
            var user = "applicant" + Guid.NewGuid().ToString("N").Substring(0, 8) + "@example.org";
            var body = Json(("action", "SUBMIT"),
                ("Personal Details", Json(("USER_ID", user), ("CAN_FORENAME", "Alex"), ("CAN_SURNAME", "Reed"))),
                ("Education", Json(("INSTITUTION", "Northern University"), ("QUALIFICATION", "BSc Physics"), ("YEAR_AWARDED", "2019"))));
            Assert.Equal(HttpStatusCode.OK, Ws.Send(HttpMethod.Put, "vacancies/V100", body, false).Status);
            // The join proves the education section was stored against the candidate created from
            // the USER_ID of the personal details.
            Assert.Equal("BSc Physics", HostFixture.Scalar("SELECT q.QUALIFICATION FROM WEBCANQUA q JOIN WEBCANDIDATE c ON c.CANDIDATE_ID = q.CANDIDATE_ID WHERE c.USER_ID = @p0", user));

            var status = JObject.Parse(Ws.Get("vacancies/status?user=" + user).Body)["VACANCY_STATUS_RESULTS"];
            Assert.Equal("V100", (string)status[0]["VACANCY_ID"]);
            Assert.Equal("APPLIED", (string)status[0]["status"]);
        }

        [Fact]
        public void ReportNames_OfTheModule()
        {
            var response = Ws.Post("getreportnames", Json(("MODULE", "SS")));
            // Report names come as one semicolon-separated string of CODE=Name pairs.
            Assert.Equal("ABS01=Absence summary;PAY01=Pay history", (string)JObject.Parse(response.Body)["report_names"]);
            // A body that is a JSON array is read to its end and answered.
            Assert.Equal(HttpStatusCode.Unauthorized, Ws.Client.PostAsync("getreportnames", new StringContent("[]", System.Text.Encoding.UTF8, "application/json")).Result.StatusCode);
        }

        [Fact]
        public void SetAttachments_StoresDocumentsForEmployeeAndCandidate()
        {
            // A unique file name makes the WEBDOCUMENT lookups find only this run's rows.
            var name = "cv-" + Guid.NewGuid().ToString("N") + ".txt";
            var document = new JArray(Json(("name", name), ("description", "Curriculum vitae"), ("data", "Q1Y=")));
            // The signed route stores the document for the employee, so OWNER is EMP with the
            // employee's id.
            Assert.Equal(HttpStatusCode.OK, Ws.Post("setattachments/", Json(("EMP_ID", "E001"), ("attachments", document))).Status);
            Assert.Equal("E001", HostFixture.Scalar("SELECT OWNER_ID FROM WEBDOCUMENT WHERE OWNER = 'EMP' AND NAME = @p0", name));

            // The unsigned rec route stores the same document for the candidate of that user,
            // whose candidate id is 1, the same candidate the stage tests use.
            Assert.Equal(HttpStatusCode.OK, Ws.Post("setattachments/rec/", Json(("USER_ID", "sam.jones@example.org"), ("attachments", document)), false).Status);
            Assert.Equal("1", HostFixture.Scalar("SELECT OWNER_ID FROM WEBDOCUMENT WHERE OWNER = 'CAN' AND NAME = @p0", name));
        }

        [Fact]
        public void CandidateResetPasswordEmail_SendsToKnownCandidatesOnly()
        {
            // The body carries a {GUID} placeholder; an address with no candidate is refused with
            // 400.
            var response = Ws.Post("candidate/resetpasswordemail", Json(("EMAIL_ADDRESS", "sam.jones@example.org"), ("EMAIL_SUBJECT", "Reset"), ("EMAIL_BODY", "Your code: {GUID}")), false);
            Assert.Contains("sam.jones@example.org", (string)JObject.Parse(response.Body)["response"]);
            Assert.Equal(HttpStatusCode.BadRequest, Ws.Post("candidate/resetpasswordemail", Json(("EMAIL_ADDRESS", "nobody@example.org")), false).Status);
        }

        [Fact]
        public void SetCandidateStage_AndAppointCandidate()
        {
            // A random stage id keeps a value left by an earlier run from passing the check.
            var stage = "S" + Guid.NewGuid().ToString("N").Substring(0, 6);
            // The reply is not checked; the WEBCANVAC row read next confirms the change.
            Ws.Post("candidate/setstage/", Json(("VACANCY_ID", "V101"), ("CAND_ID_LIST", "1"), ("NEW_STAGE_ID", stage), ("ENTITY", "PNLCANVAC")));
            Assert.Equal(stage, HostFixture.Scalar("SELECT STAGE_ID FROM WEBCANVAC WHERE CANDIDATE_ID = 1 AND VACANCY_ID = 'V101'"));

            Ws.Post("candidate/appoint/", Json(("VACANCY_ID", "V101"), ("SEQ_ID", "1"), ("EMP_ID", "E900"), ("ENTITY", "PNLCANVAC")));
            Assert.Equal("APPOINTED", HostFixture.Scalar("SELECT STATUS FROM WEBCANVAC WHERE CANDIDATE_ID = 1 AND VACANCY_ID = 'V101'"));
        }

        [Fact]
        public void AppointCandidate_RefusesACandidateWhoHasNotApplied()
        {
            // Candidate 1 has no application row for V100, unlike V101, so the appointment is
            // refused with 400 and a message in the body.
            var response = Ws.Post("candidate/appoint/", Json(("VACANCY_ID", "V100"), ("SEQ_ID", "1"), ("EMP_ID", "E900"), ("ENTITY", "PNLCANVAC")));
            Assert.Equal(HttpStatusCode.BadRequest, response.Status);
            Assert.Contains("The candidate has not applied for this vacancy.", response.Body);
        }

        [Fact]
        public void WorkingPatterns_ReturnsThePatterns()
        {
            var response = Ws.Post("workingpatterns", Json(("REQUEST", "GET_WP")));
            Assert.Equal(HttpStatusCode.OK, response.Status);
            // The compact reply text is searched directly, without being parsed.
            Assert.Contains("\"DESCRIPTION\":\"Full time, five days\"", response.Body);
        }

        [Fact]
        public void WorkingPatterns_CarryTheBackOfficesPortalLockAndKnownAs()
        {
            // The back office answers with the request's tags and its own, here the portal lock and
            // the known-as name of an "AS" user.
            var response = Ws.Post("workingpatterns", Json(("REQUEST", "GET_WP"), ("ROLE", "AS"), ("PORTAL_LOCK", "YES"), ("AS_KNOWNAS", "Jo")));
            // The back office's tags follow the patterns array in this order, and the exact tail
            // of the text is compared.
            Assert.EndsWith("],\"PORTAL_LOCK\":\"YES\",\"AS_KNOWNAS\":\"Jo\"}", response.Body);
        }

        [Fact]
        public void WorkingPatterns_NoneSetUpIsAnsweredAsNoData()
        {
            // The rows are copied into a side table so they can be deleted for the test and put
            // back in the finally block.
            HostFixture.Scalar("CREATE TABLE WEBPATTERN_KEPT AS SELECT * FROM WEBPATTERN");
            try
            {
                HostFixture.Scalar("DELETE FROM WEBPATTERN");
                var response = Ws.Post("workingpatterns", Json(("REQUEST", "GET_WP")));
                // An empty pattern table is answered with 404 and a message, not with an empty
                // array.
                Assert.Equal(HttpStatusCode.NotFound, response.Status);
                Assert.Contains("There are no records available to display.", response.Body);
            }
            finally
            {
                HostFixture.Scalar("INSERT INTO WEBPATTERN SELECT * FROM WEBPATTERN_KEPT");
                HostFixture.Scalar("DROP TABLE WEBPATTERN_KEPT");
            }
        }

        [Fact]
        public void WorkingPatterns_UpdateSavesThePatternAndItsWeeks()
        {
            var description = "Part time " + Guid.NewGuid().ToString("N").Substring(0, 6);
            // Week entries use keys with an @ prefix.
            var weeks = new JArray(new JObject { ["@WEEK_ID"] = "W1", ["@DAY_ID"] = "MON", ["@HOURS"] = "7.5" }, new JObject { ["@WEEK_ID"] = "W2", ["@DAY_ID"] = "TUE", ["@HOURS"] = "3" });
            // Dates as the UK writes them; the pattern's own WEEK_ID follows the weeks' ones.
            var response = Ws.Post("workingpatterns", Json(("REQUEST", "UPDATE_WP"), ("CODE_ID", "PT3"), ("DESCRIPTION", description), ("FWP", "N"), ("START_DATE", "06/01/2025"),
                ("END_DATE", "31/07/2025"), ("NO_WEEKS", "2"), ("WEEKS", weeks), ("WEEK_ID", "W2")));
            // The update answer is markup holding a RESULT element, not JSON.
            Assert.Contains("<RESULT>SUCCESS</RESULT>", response.Body);

            var patterns = Ws.Post("workingpatterns", Json(("REQUEST", "GET_WP"))).Body;
            // The regex takes the PT3 object out of the compact reply text; [^}]* works because a
            // pattern object holds no nested braces.
            var pattern = JObject.Parse(System.Text.RegularExpressions.Regex.Match(patterns, "{\"CODE_ID\":\"PT3\"[^}]*}").Value);
            Assert.Equal(description, (string)pattern["DESCRIPTION"]);
            Assert.Equal("N", (string)pattern["FWP"]);
            // The dates were sent day first, as 06/01/2025 and 31/07/2025, so they must come back
            // as these values.
            Assert.Equal(new DateTime(2025, 1, 6), (DateTime)pattern["START_DATE"]);
            Assert.Equal(new DateTime(2025, 7, 31), (DateTime)pattern["END_DATE"]);
            Assert.Equal("W2", (string)pattern["WEEK_ID"]);
            Assert.Equal(2, HostFixture.Scalar("SELECT NO_WEEKS FROM WEBPATTERN WHERE CODE_ID = 'PT3'"));
            // GROUP_CONCAT ordered by WEEK_ID joins each stored week as "week day hours", giving
            // "W1 MON 7.5,W2 TUE 3" for the two entries sent.
            Assert.Equal("W1 MON 7.5,W2 TUE 3", HostFixture.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', WEEK_ID, DAY_ID, HOURS) ORDER BY WEEK_ID) FROM WEBPATTERNWEEK WHERE CODE_ID = 'PT3'"));
        }

        [Fact]
        public void WorkingPatternsAndForm_KeepTextWithAngleBracketsAndAmpersands()
        {
            // This test reuses PT3 from the test above; each sets its own unique description
            // before checking it, so their order does not matter. The < and & must be stored as
            // written.
            var description = "Part time (<20 hours) & term time " + Guid.NewGuid().ToString("N").Substring(0, 6);
            Assert.Contains("<RESULT>SUCCESS</RESULT>", Ws.Post("workingpatterns", Json(("REQUEST", "UPDATE_WP"), ("CODE_ID", "PT3"), ("DESCRIPTION", description))).Body);
            Assert.Equal(description, HostFixture.Scalar("SELECT DESCRIPTION FROM WEBPATTERN WHERE CODE_ID = 'PT3'"));

            var response = Ws.Post("form", Json(("FORMREFERENCE", "DIARY_ENTRY"), ("FIELDSTORETURN", Json(("PAGE_TITLE", "Fish & chips")))));
            // An ampersand in a returned field must come back unchanged.
            Assert.Equal("Fish & chips", (string)JObject.Parse(response.Body)["PAGE_TITLE"]);
        }
    }
}
