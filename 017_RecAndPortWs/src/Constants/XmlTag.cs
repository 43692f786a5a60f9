/*
 * Fixed strings used to build requests and read replies, grouped by role. Request holds the
 * request type names given to AddStandardTags, and XmlPath holds node paths for attachment and
 * vacancy lists. Source and Role hold two-letter codes, and Value holds strings compared with
 * reply elements or written into requests.
 */
using System.Web;

namespace RecAndPortWs.Constants
{
    #region Xml Request Nodes
    /// <summary>
    ///  these are the names of the Request nodes and values that are defined in the iTrent
    /// </summary>

    //-- GET_PRIVATE_KEY
    public static class Request
    {
        public const string GET_PRIVATE_KEY = "GET_PRIVATE_KEY";
        public const string VERIFY_USER = "VERIFY_USER";
        public const string VERIFY_WEB_USER = "VERIFY_WEB_USER";
        public const string DIARY = "DIARY";
        public const string QUERY = "QUERY";
        public const string GET_CAPTURE_DEF = "GET_CAPTURE_DEF";
        public const string RECORD = "RECORD";
        /// <summary>
        /// The value, GET_PAYSLIP_PERIODS, differs from the constant's name and is what goes into
        /// the request.
        /// </summary>
        public const string PAYSLIP_PERIOD = "GET_PAYSLIP_PERIODS";
        public const string P60_YEARS = "GET_P60_YEARS";
        public const string UPDATES = "UPDATES";
        public const string RESET_PASSWORD_EMAIL = "RESET_PASSWORD_EMAIL";
        /// <summary>
        /// Same value as RESET_PASSWORD_EMAIL, so the two produce identical requests.
        /// </summary>
        public const string CANDIDATE_RESET_PASSWORD_EMAIL = "RESET_PASSWORD_EMAIL";
        public const string CHANGE_PASSWORD = "CHANGE_PASSWORD";
        public const string RESET_PASSWORD = "RESET_PASSWORD";
        public const string DLL_VERSION = "DLL_VERSION";
        public const string GET_VACANCY = "GET_VACANCY";
        public const string GET_VACANCY_APPLICATION = "GET_VACANCY_APPLICATION";
        public const string UPDATE_NOTES = "UPDATE_NOTES";
        public const string GET_NOTES = "GET_NOTES";
        public const string GET_REPORT_NAMES = "GET_REPORT_NAMES";
        public const string APPLY_FOR_VACANCY = "APPLY_FOR_VACANCY";
        public const string HOLIDAY_BALANCE = "HOLIDAY_BALANCE";
        public const string MOBILE_UPDATES = "MOBILE_UPDATES";
        public const string SAVE_VARIABLE = "SAVE_VARIABLE";
        public const string GET_CAN_VAC_STATUS = "GET_CAN_VAC_STATUS";
        public const string SET_ATTACHMENTS = "SET_ATTACHMENTS";
        public const string SET_CANDIDATE_STAGE = "SET_CANDIDATE_STAGE";
        public const string APPOINT_CANDIDATE = "APPOINT_CANDIDATE";
    }
#endregion

    #region XML path
    public static class XmlPath
    {
        public const string PATH1 = "ATTACHMENTS/attachment";
        /// <summary>
        /// Lowercase path for attachment lists that sit outside an ATTACHMENTS node, as UpdateBl
        /// uses for GET_ATTACHMENTS.
        /// </summary>
        public const string PATH2 = "attachments/attachment";
        public const string PATH3 = "ATTACHMENTS/attachments/attachment";
        /// <summary>
        /// The only path with a leading '/'.
        /// </summary>
        public const string PATH4 = "/vacancies/vacancy";
    }
#endregion

    #region Source
    /// <summary>
    ///<SOURCE>NG</SOURCE>
    /// </summary>
    public static class Source
    {
        public const string SELFSERVICE = "SS";
        public const string ANGULAR = "NG";
    }
#endregion
    #region Role
    /// <summary>
    /// Values we actually pass in the request. These will never change because they are tightly integrated with iTrent ROLE values
    /// SS = Self Service
    /// AS = Assumed Self Service
    /// </summary>
    public static class Role
    {
        /// <summary>
        /// Same two letters as Source.SELFSERVICE, but this one is for the ROLE element.
        /// </summary>
        public const string SELFSERVICE = "SS";
        public const string ASSUMED_SELFSERVICE = "AS";
    }
#endregion
    #region Values
    /// <summary>
    /// Constant string values that we check for within the response JSON
    /// </summary>
    public static class Value
    {
        /// <summary>
        /// VERIFIED and the upper-cased PERFORM_DUPLICATE_EMPLOYEE_CHECK are compared with YES,
        /// whereas the period filter stores Y as each code's value.
        /// </summary>
        public const string YES = @"YES";
        public const string Y = @"Y";
        public const string NO = @"NO";
        public const string N = @"N";
        /// <summary>
        /// In insert mode UpdateBl writes IGNORE as SEQ_ID and strips it from CODE_ID, which leaves
        /// CODE_ID empty.
        /// </summary>
        public const string IGNORE = @"IGNORE";
        /// <summary>
        /// Lowercase, as JSON booleans are spelled.
        /// </summary>
        public const string FALSE = @"false";
        public const string TRUE = @"true";
        public const string HOURS = @"HOURS";
        public const string H = @"H";
        public const string NOTAPPLICABLE = @"NA";
    }
#endregion
}
