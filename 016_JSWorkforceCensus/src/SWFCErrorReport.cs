/*
 * Checks each of one employee's pay records in census XML against pay range rules and records
 * every failed rule as an issue in the shared ContractDetails collection, keyed "CON" plus the
 * shared ContractErrorID counter. For each payment it builds a filter condition from base pay and
 * contract start, which GetID uses with the employee ID to fill the issue's SeqID. It then runs
 * several independent rule checks, so one payment can raise more than one issue. The result tells
 * the caller whether any payment had an LD or OT pay range.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Xml;

namespace JSWorkforceCensus
{
    public partial class SWFCErrorReport
    {
        /// <summary>
        /// Returns true if any payment has pay range LD or OT. Any exception, such as a missing
        /// QTS, EYTS or QTLS key in Status or a missing StaffMemberName node, is reported in a
        /// message box and gives false.
        /// </summary>
        private bool CheckPayRange(XmlNodeList payments, Dictionary<string, string> Status, string currentempid, string post, XmlElement staff)
        {
            try
            {
                string condition = "";
                string SWFCitem = "";
                bool PayDetails = false;
                var enumerator = payments.GetEnumerator();
                try
                {
                    while (enumerator.MoveNext())
                    {
                        XmlNode payment = (XmlNode)enumerator.Current;
                        // Single quotes are doubled so the base pay can sit inside the
                        // single-quoted literal of the condition.
                        string basepayvalue = nullCheck(payment.SelectSingleNode("BasePay")).Replace("'", "''");
                        // A contract start that parses adds a yyyy-MM-dd date test; a missing or
                        // unparseable start falls back to a salary-only condition.
                        if (DateTime.TryParse(nullCheck(payment.SelectSingleNode("ContractStart")), out DateTime datevalue))
                        {
                            condition = "isnull(pnlemphst.salary, '') = '" + basepayvalue + "' and isnull(pnlemphst.start_date, '') = '" + Conversions.ToDate(nullCheck(payment.SelectSingleNode("ContractStart"))).ToString("yyyy-MM-dd") + "'";
                        }
                        else
                        {
                            condition = "IsNull(pnlemphst.salary, '') = '" + basepayvalue + "'";
                        }

                        bool qualified = false;
                        // Each status value is searched for as a substring of this list, so "1",
                        // "True" and "true" all count as qualified, and so do shorter fragments of
                        // the list.
                        if (Status["QTS"] != "" && "True true TRUE 1.".Contains(Status["QTS"]))
                        {
                            qualified = true;
                        }
                        else if (Status["EYTS"] != "" && "True true TRUE 1.".Contains(Status["EYTS"]))
                        {
                            qualified = true;
                        }
                        else if (Status["QTLS"] != "" && "True true TRUE 1.".Contains(Status["QTLS"]))
                        {
                            qualified = true;
                        }
                        else
                        {
                            qualified = false;
                        }

                        // The range is padded with spaces so that only whole codes match: "LD"
                        // becomes " LD ", which is found, while an empty range becomes two spaces,
                        // which are not. So an empty range never raises 4470Q.
                        if (" LD TE TU LP ".Contains(" " + nullCheck(payment.SelectSingleNode("PayRange")) + " ") && !qualified)
                        {
                            ContractDetails.Add("CON" + ContractErrorID, new SWFCIssues {EmpID = currentempid, SeqID = GetID("seq_id", "pnlemphst", currentempid, condition), Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName") .SelectSingleNode("PersonGivenName")), Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), Rule = "4470Q", SWFCitem = "PayRange", UpdateForm = ".frmMPNL010.A" });
                            // The counter advances after every add so that the next issue gets a
                            // different key.
                            ContractErrorID++;
                        }

                        // An empty pay range raises 4460 here. If base pay is present, it raises
                        // 4562 below as well.
                        if (Operators.ConditionalCompareObjectEqual(nullCheck(payment.SelectSingleNode("PayRange")), "", false))
                        {
                            ContractDetails.Add("CON" + ContractErrorID, new SWFCIssues { EmpID = currentempid, SeqID = GetID("seq_id", "pnlemphst", currentempid, condition), Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), Rule = "4460", SWFCitem = "PayRange", UpdateForm = ".frmMPNL010.A" });
                            ContractErrorID++;
                        }

                        // The post is matched as an unpadded substring of the code list. The range
                        // list here also includes UT, unlike the 4470Q check.
                        if ("SUP LNT OSP TAS SBP".Contains(post) && " LD TE TU LP UT ".Contains(" " + nullCheck(payment.SelectSingleNode("PayRange")) + " "))
                        {
                            ContractDetails.Add("CON" + ContractErrorID, new SWFCIssues { EmpID = currentempid, SeqID = GetID("seq_id", "pnlemphst", currentempid, condition), Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), Rule = "4480Q", SWFCitem = "PayRange", UpdateForm = ".frmMPNL010.A" });
                            ContractErrorID++;
                        }

                        string basepay = nullCheck(payment.SelectSingleNode("BasePay"));
                        SWFCitem = nullCheck(payment.SelectSingleNode("PayRange"));
                        if (Operators.CompareString(basepay, "", false) != 0)
                        {
                            // Only this check upper-cases the range, so a lower-case "ld" passes
                            // 4562 but does not match the case-sensitive checks above or below.
                            if (Operators.CompareString(SWFCitem, "", false) == 0 || !" LD TE TU LP UT SO NJ OT ".Contains(" " + SWFCitem.ToUpper() + " "))
                            {
                                ContractDetails.Add("CON" + ContractErrorID, new SWFCIssues { EmpID = currentempid, SeqID = GetID("seq_id", "pnlemphst", currentempid, condition), Forename = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("GivenNames").SelectSingleNode("GivenName").SelectSingleNode("PersonGivenName")), Surname = nullCheck(staff.SelectSingleNode("StaffMemberName").SelectSingleNode("PersonFamilyName")), Rule = "4562", SWFCitem = "PayRange", UpdateForm = ".frmMPNL010.A" });
                                ContractErrorID++;
                            }
                        }

                        // This test is case-sensitive. Once any payment sets the flag, later
                        // payments cannot clear it.
                        if (" LD OT ".Contains(" " + nullCheck(payment.SelectSingleNode("PayRange")) + " "))
                        {
                            PayDetails = true;
                        }
                    }
                }
                finally
                {
                    (enumerator as IDisposable)?.Dispose();
                }

                return PayDetails;
            }
            catch (Exception ex)
            {
                // Issues added before the failure stay in ContractDetails.
                Interaction.MsgBox("Error occurred processing payrange data.  Employee: " + currentempid + ".  Error message: \r\n" + ex.Message);
                return false;
            }
        }
    }
}
