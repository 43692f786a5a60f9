using Microsoft.VisualBasic.CompilerServices;
using System.Collections.Generic;
using System.Xml;
using GarraRia;

namespace JSWorkforceCensus
{
    /// <summary>One issue found in the census return: the employee, the record and the rule it breaks.</summary>
    public class SWFCIssues
    {
        public string EmpID { get; set; }
        public string SeqID { get; set; }
        public string Forename { get; set; }
        public string Surname { get; set; }
        public string Rule { get; set; }
        public string SWFCitem { get; set; }
        public string UpdateForm { get; set; }
    }

    public partial class SWFCErrorReport
    {
        /// <summary>Contract issues found, keyed "CON" + number.</summary>
        public Dictionary<string, SWFCIssues> ContractDetails = new Dictionary<string, SWFCIssues>();
        public int ContractErrorID;

        /// <summary>The text of an element, or "" where it is missing.</summary>
        private string nullCheck(XmlNode item)
        {
            return item == null ? "" : item.InnerText;
        }

        /// <summary>
        /// Checks the pay of each staff member of a School Workforce Census file: every
        /// SchoolWorkforceMember's StaffDetails (StaffMemberID, the employee; StaffMemberName; QTStatus,
        /// EYTStatus and QTLStatus) and its contracts (Contracts/ContractOrServiceAgreement: Post and the
        /// Payment records, each with ContractStart, BasePay and PayRange). Issues go to ContractDetails.
        /// </summary>
        public void CheckStaff(string fileName)
        {
            XmlDocument census = new XmlDocument();
            census.Load(fileName);
            foreach (XmlElement member in census.GetElementsByTagName("SchoolWorkforceMember"))
            {
                XmlElement staff = (XmlElement)member.SelectSingleNode("StaffDetails");
                Dictionary<string, string> status = new Dictionary<string, string>
                {
                    { "QTS", nullCheck(staff.SelectSingleNode("QTStatus")) },
                    { "EYTS", nullCheck(staff.SelectSingleNode("EYTStatus")) },
                    { "QTLS", nullCheck(staff.SelectSingleNode("QTLStatus")) }
                };
                string empid = nullCheck(staff.SelectSingleNode("StaffMemberID"));
                foreach (XmlElement contract in member.SelectNodes("Contracts/ContractOrServiceAgreement"))
                {
                    CheckPayRange(contract.SelectNodes("Payment"), status, empid, nullCheck(contract.SelectSingleNode("Post")), staff);
                }
            }
        }

        /// <summary>The field of the employee's record in table that meets the condition, or "".</summary>
        private string GetID(string field, string table, string empid, string condition)
        {
            ADODB.Recordset rs = HRDataFunctions.gfncExecute("select " + field + " from " + table + " where " + table + ".emp_id = ? and " + condition, "", empid);
            try
            {
                return rs.EOF ? "" : Conversions.ToString("" + rs.Fields[0].Value);
            }
            finally
            {
                rs.Close();
            }
        }
    }
}
