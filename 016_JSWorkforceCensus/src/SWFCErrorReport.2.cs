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
        private object nullCheck(XmlElement item)
        {
            return item == null ? "" : item.InnerText;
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
