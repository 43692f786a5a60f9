using System.IO;
using System.Linq;
using GarraRia;
using Xunit;

namespace JSWorkforceCensus.Tests
{
    /// <summary>
    /// The pay range rules of SWFCErrorReport on small census files, on the seeded history
    /// records of E211 (SEQ_ID 211, from 2021-09-01 on 28000) and E212.
    /// </summary>
    public class PayRangeTests
    {
        public PayRangeTests()
        {
            JSEnvironmentObject.objEnvironment environment = new JSEnvironmentObject.objEnvironment();
            environment.ConnectionString(HRGlobalFunctions.BuildConnectionString("2", "127.0.0.1", "SELVOZA", "selvoza", "selvoza", "SQLOLEDB"), true);
            environment.CompanyCode = "SELV";
            environment.HREnvironment.UserCode = "ADMIN";
            GlobalEnvironment.mobjEnvironment = environment;
        }

        private static string Check(string qualified, string post, string basePay, string payRange)
        {
            string file = Path.GetTempFileName();
            File.WriteAllText(file, "<Message><SchoolWorkforceMembers><SchoolWorkforceMember><StaffDetails><StaffMemberID>E211</StaffMemberID>" +
                "<StaffMemberName><PersonFamilyName>Lowe</PersonFamilyName><GivenNames><GivenName><PersonGivenName>Kim</PersonGivenName></GivenName></GivenNames></StaffMemberName>" +
                "<QTStatus>" + qualified + "</QTStatus><EYTStatus>false</EYTStatus><QTLStatus>false</QTLStatus></StaffDetails><Contracts><ContractOrServiceAgreement><Post>" + post + "</Post>" +
                "<Payment><ContractStart>2021-09-01</ContractStart><BasePay>" + basePay + "</BasePay><PayRange>" + payRange + "</PayRange></Payment></ContractOrServiceAgreement></Contracts></SchoolWorkforceMember></SchoolWorkforceMembers></Message>");
            SWFCErrorReport report = new SWFCErrorReport();
            report.CheckStaff(file);
            File.Delete(file);
            return string.Join(",", report.ContractDetails.Values.Select(i => i.Rule + ":" + i.SeqID));
        }

        // An empty qualified status is no qualification: the unqualified teacher breaks 4470Q.
        [Theory]
        [InlineData("true", "")]
        [InlineData("", "4470Q:211")]
        public void TeacherOnATeachersRangeBreaks4470QUnlessQualified(string qualified, string expected)
        {
            Assert.Equal(expected, Check(qualified, "TCH", "28000", "TE"));
        }

        [Fact]
        public void SupportPostOnATeachersRangeBreaks4480Q()
        {
            Assert.Equal("4480Q:211", Check("true", "TAS", "28000", "UT"));
        }

        // A range is matched whole: "L" is no leadership range, but with base pay it is no valid range either.
        [Fact]
        public void BasePayWithAnUnknownRangeBreaks4562Only()
        {
            Assert.Equal("4562:211", Check("false", "TCH", "28000", "L"));
        }
    }
}
