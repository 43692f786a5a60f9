/*
 * Gives the program one shared set of string literals as public constants, so code that reads or
 * writes a named field can use the same spelling instead of repeating it. The class holds no state
 * and no methods. Each member is a compile-time const, which C# copies into every caller when that
 * caller is compiled, so a changed value reaches another assembly only after that assembly is
 * rebuilt. Several members share the same value, and several values differ from their member name,
 * so search by value as well as by name before changing either.
 */
namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Static, with only const members, so it cannot be instantiated and has nothing that can
    /// change at run time; members are read as Tag.NAME.
    /// </summary>
    public static class Tag
    {
        public const string REQUEST = "REQUEST";
        public const string RESULT = "RESULT";
        public const string OPERATIONS_MODE = "OPERATIONS_MODE";
        /// <summary>
        /// The value has a LOGIN_ prefix that the member name lacks, so code matching the literal
        /// text must use LOGIN_VARIATION_ID.
        /// </summary>
        public const string VARIATION_ID = "LOGIN_VARIATION_ID";
        public const string PASSWORD = "PASSWORD";
        public const string TOKEN = "TOKEN";
        /// <summary>
        /// RESET_EMAIL holds the plain EMAIL text while the member named EMAIL below holds
        /// USER_EMAIL, so the two are easy to swap by mistake; JSON_EMAIL further down holds the
        /// same text as this one.
        /// </summary>
        public const string RESET_EMAIL = "EMAIL";
        /// <summary>
        /// The value is USER_EMAIL, not EMAIL; RESET_EMAIL and JSON_EMAIL are the members that hold
        /// the plain EMAIL text.
        /// </summary>
        public const string EMAIL = "USER_EMAIL";
        public const string CONFIG_FILE = "CONFIG_FILE";
        public const string SOURCE = "SOURCE";
        /// <summary>
        /// The value has no underscores, unlike the member name: FIELDSTOEXTRACT.
        /// </summary>
        public const string FIELDS_TO_EXTRACT = "FIELDSTOEXTRACT";
        public const string ROLE = "ROLE";
        #region VB6 Debugging Tags
        public const string VB6_DEBUG = "VB6_DEBUG";
        public const string VB6_DEBUG_LEVEL = "VB6_DEBUG_LEVEL";
        #endregion
        public const string ACTION = "ACTION";

        /// <summary>
        /// QUERYREFERENCE and QUERY_REF are two distinct values, so a lookup by one never matches
        /// the other.
        /// </summary>
        public const string QUERYREFERENCE = "QUERYREFERENCE";
        public const string QUERY_REF = "QUERY_REF";
        public const string STATUS = "STATUS";
        public const string FILTERS = "FILTERS";
        /// <summary>
        /// OPTIONS and OPTION differ by one letter; use the plural or the singular to match the
        /// exact name being read or written.
        /// </summary>
        public const string OPTIONS = "OPTIONS";
        public const string OPTION = "OPTION";


        public const string APP_ROLE = "APP_ROLE";
        public const string AS_KNOWNAS = "AS_KNOWNAS";
        /// <summary>
        /// PORTAL_LOCK and PORTAL_LOCKED are separate values that differ only by their ending.
        /// </summary>
        public const string PORTAL_LOCK = "PORTAL_LOCK";
        public const string PORTAL_LOCKED = "PORTAL_LOCKED";
        public const string SEQ_ID = "SEQ_ID";
        public const string EMP_ID = "EMP_ID";
        public const string DISPLAY_PAYSLIP = "DISPLAY_PAYSLIP";
        public const string ACTIVITY = "ACTIVITY";
        public const string ATTACHMENTS = "ATTACHMENTS";
        public const string URL = "URL";
        public const string GUID = "GUID";
        public const string OLD_PASSWORD = "OLD_PASSWORD";
        public const string NEW_PASSWORD = "NEW_PASSWORD";
        public const string SUCCESS_MESSAGE = "SUCCESS_MESSAGE";
        public const string SUCCESS = "SUCCESS";
        public const string DISPLAY_P60 = "DISPLAY_P60";

        public const string NOTE_TITLE = "NOTE_TITLE";
        public const string NOTE_TEXT = "NOTE_TEXT";
        public const string NOTE_ID = "NOTE_ID";
        public const string FOLDER = "FOLDER";
        public const string MODULE = "MODULE";
        public const string NUMBER = "NUMBER";
        /// <summary>
        /// The value is lowercase items, unlike nearly every other value here, so any
        /// case-sensitive comparison, such as an XML element name, needs this exact case.
        /// </summary>
        public const string ITEMS = "items";
        public const string START_DATE = "START_DATE";
        public const string END_DATE = "END_DATE";
        public const string TEMPLATE_ID = "TEMPLATE_ID";
        public const string ORIENTATION = "ORIENTATION";
        public const string FORM_REF = "FORM_REF";

        public const string DOC_SEQ_ID = "DOC_SEQ_ID";
        public const string DOC_ENTITY_LIST = "DOC_ENTITY_LIST";

        public const string START_PERIOD = "START_PERIOD";
        public const string START_YEAR = "START_YEAR";
        /// <summary>
        /// Same text as XML_YEAR_ID below; the two are independent constants, so changing one
        /// leaves the other at YEAR_ID.
        /// </summary>
        public const string YEAR_ID = "YEAR_ID";
        public const string YEAR_LIST = "YEAR_LIST";

        public const string VACANCY_STATUS = "VACANCY_STATUS";
        public const string VACANCY_STATUS_RESULTS = "VACANCY_STATUS_RESULTS";
        /// <summary>
        /// Same text as XML_DESCRIPTION below; each constant must be changed on its own.
        /// </summary>
        public const string DESCRIPTION = "DESCRIPTION";
        public const string APP_DATE = "APP_DATE";
        public const string DATE_APP_REC = "DATE_APP_REC";
        /// <summary>
        /// Same text as XML_CODE_ID below, held as a separate constant.
        /// </summary>
        public const string CODE_ID = "CODE_ID";
        public const string FWP = "FWP";
        public const string NO_WEEKS = "NO_WEEKS";
        public const string WEEK_ID = "WEEK_ID";
        public const string LINKED_EMP_ID = "LINKED_EMP_ID";
        public const string REQ_CODES = "REQ_CODES";

        public const string POPUP_ON_ERROR = "POPUP_ON_ERROR";
        public const string PERFORM_DUPLICATE_EMPLOYEE_CHECK = "PERFORM_DUPLICATE_EMPLOYEE_CHECK";
        /// <summary>
        /// Same text as XML_MESSAGE below, held as a separate constant.
        /// </summary>
        public const string MESSAGE = "MESSAGE";
        public const string PROMPT_TYPE = "PROMPT_TYPE";
        public const string POTENTIAL_DUPS = "POTENTIAL_DUPS";

        /// <summary>
        /// Same text as RESET_EMAIL, and different from EMAIL, which holds USER_EMAIL.
        /// </summary>
        public const string JSON_EMAIL = "EMAIL";
        /// <summary>
        /// The member names shorten the word to PWORD, but the values spell out PASSWORD in full.
        /// </summary>
        public const string JSON_ALLOW_PWORD_RESET_AFTER_LOGIN = "ALLOW_PASSWORD_RESET_AFTER_LOGIN";
        public const string JSON_ALLOW_PWORD_RESET_BEFORE_LOGIN = "ALLOW_PASSWORD_RESET_BEFORE_LOGIN";
        public const string JSON_PAYROLL_BUREAU = "PAYROLL_BUREAU";
        /// <summary>
        /// Lowercase report_names; XML_REPORT_NAMES holds uppercase REPORT_NAMES, so the two differ
        /// only in case.
        /// </summary>
        public const string JSON_REPORT_NAMES = "report_names";
        /// <summary>
        /// The six totals follow one pattern: HRS or DYS in the value matches Hours or Days in the
        /// member name, and ALL, AUTH and BAL match Allowance, Authorised and Balance.
        /// </summary>
        public const string JSON_TOT_ALLOWANCE_HOURS = "TOTHRSALL";
        public const string JSON_TOT_AUTHORISED_HOURS = "TOTHRSAUTH";
        public const string JSON_TOT_BALANCE_HOURS = "TOTHRSBAL";
        public const string JSON_TOT_ALLOWANCE_DAYS = "TOTDYSALL";
        public const string JSON_TOT_AUTHORISED_DAYS = "TOTDYSAUTH";
        public const string JSON_TOT_BALANCE_DAYS = "TOTDYSBAL";

        public const string JSON_EMAIL_ADDRESS = "EMAIL_ADDRESS";
        public const string JSON_EMAIL_SUBJECT = "EMAIL_SUBJECT";
        public const string JSON_EMAIL_BODY = "EMAIL_BODY";

        /// <summary>
        /// From here on, the XML_ prefix appears in the member names only and never in the values,
        /// so XML_ERROR holds ERROR.
        /// </summary>
        public const string XML_WINDOWS_ID = "WINDOWS_ID";
        public const string XML_ADMIN_USER_TAG = "ADMIN_USER";
        public const string XML_ERROR = "ERROR";
        public const string XML_ERROR_CODE = "ERROR_CODE";
        public const string XML_VERIFIED = "VERIFIED";
        public const string XML_PUBLIC_KEY = "PUBLIC_KEY";
        public const string XML_PRIVATE_KEY = "PRIVATE_KEY";
        public const string XML_FORENAME = "FORENAME";
        public const string XML_SURNAME = "SURNAME";
        public const string XML_USER_NAME = "USER_NAME";
        public const string XML_MOBILE = "MOBILE";
        /// <summary>
        /// The prefix is doubled in the member name, and the value is XML_DATA.
        /// </summary>
        public const string XML_XML_DATA = "XML_DATA";
        public const string XML_QUERYENTITY = "QUERYENTITY";
        public const string XML_CODE_ID = "CODE_ID";
        public const string XML_CAPTURE_FORMAT = "CAPTURE_FORMAT";
        public const string XML_ENTITY = "ENTITY";
        public const string XML_FORM_ROLE = "FORM_ROLE";
        public const string XML_FIELD_LIST = "FIELD_LIST";
        public const string XML_MODE = "MODE";
        public const string XML_INCLUDE_LEAVERS = "INCLUDE_LEAVERS";
        public const string XML_ALLOW_EMPLOYEE_CREATION = "ALLOW_EMPLOYEE_CREATION";
        public const string XML_DATA_LIST = "DATA_LIST";
        public const string XML_FORM_TYPE = "FORM_TYPE";
        public const string XML_FORMREFERENCE = "FORMREFERENCE";
        public const string XML_PERIOD_LIST = "PERIOD_LIST";
        public const string XML_PERIOD_ID = "PERIOD_ID";
        public const string XML_YEAR_ID = "YEAR_ID";
        public const string XML_MONTH_ID = "MONTH_ID";
        /// <summary>
        /// The value shortens NUMBER to NO: DLL_VERSION_NO.
        /// </summary>
        public const string XML_DLL_VERSION_NUMBER = "DLL_VERSION_NO";
        public const string XML_DLL_VERSION_DATE = "DLL_VERSION_DATE";
        /// <summary>
        /// The value has an underscore (QUERY_ID), while XML_QUERYTYPE below has none (QUERYTYPE).
        /// </summary>
        public const string XML_QUERYID = "QUERY_ID";
        public const string XML_QUERYTYPE = "QUERYTYPE";
        public const string XML_INCLUDE_DOC_DATA = "INCLUDE_DOC_DATA";
        public const string XML_MASTER_FEATURES = "MASTER_FEATURES";
        public const string XML_SUMMARY_FORM_DEF = "SUMMARY_FORM_DEF";
        public const string XML_DETAILS_FORM_DEF = "DETAILS_FORM_DEF";
        public const string XML_RECORD_DATA = "RECORD_DATA";
        public const string XML_JOB_DESCRIPTION = "JOB_DESCRIPTION";
        public const string XML_DOCUMENTS = "DOCUMENTS";
        public const string XML_DOCUMENT_NAME = "DOCUMENT_NAME";
        public const string XML_USER_ID = "USER_ID";
        public const string XML_CAN_FEATURES = "CAN_FEATURES";
        public const string XML_QUA_FEATURES = "QUA_FEATURES";
        public const string XML_PRV_FEATURES = "PRV_FEATURES";
        public const string XML_REF_FEATURES = "REF_FEATURES";
        /// <summary>
        /// The value is lowercase readonly, the only lowercase value among the XML_ members.
        /// </summary>
        public const string XML_READONLY = "readonly";
        public const string XML_PERSONAL_DETAILS_DATA = "PERSONAL_DETAILS_DATA";
        public const string XML_PNLCAND = "PNLCAND";
        public const string XML_PNLCANQUA = "PNLCANQUA";
        public const string XML_PNLCANPRV = "PNLCANPRV";
        public const string XML_PNLCANREF = "PNLCANREF";
        public const string XML_PNLCANDET = "PNLCANDET";
        public const string XML_PNLCANCOM = "PNLCANCOM";
        public const string XML_EDUCATION_DATA = "EDUCATION_DATA";
        public const string XML_EMP_HIST_DATA = "EMP_HIST_DATA";
        public const string XML_REFEREES_DATA = "REFEREES_DATA";
        public const string XML_INCLUDE_FEATURES = "INCLUDE_FEATURES";
        public const string XML_INCLUDE_RECORD = "INCLUDE_RECORD";
        public const string XML_CAPTIONS = "CAPTIONS";
        public const string XML_XREFS = "XREFS";
        public const string XML_FEATURES = "FEATURES";
        public const string XML_FORM = "FORM";
        public const string XML_RECORD = "RECORD";
        public const string XML_ERRORS = "ERRORS";
        /// <summary>
        /// Differs only in case from JSON_REPORT_NAMES, which holds report_names.
        /// </summary>
        public const string XML_REPORT_NAMES = "REPORT_NAMES";
        public const string XML_RECORD_DATA_ITEMS = "RECORD_DATA_ITEMS";
        public const string XML_VACANCY_ID = "VACANCY_ID";
        public const string XML_SAVE_DETAILS = "SAVE_DETAILS";
        public const string XML_ADMIN_ACCESS = "ADMIN_ACCESS";
        public const string XML_DAYS_OR_HOURS = "DAYS_OR_HOURS";
        public const string XML_XML_LISTS = "XML_LISTS";
        public const string XML_UPDATE_DATA = "UPDATE_DATA";
        public const string XML_VARIABLE_NAME = "VARIABLE_NAME";
        public const string XML_VARIABLE_VALUE = "VARIABLE_VALUE";
        public const string XML_FIELDSTORETURN = "FIELDSTORETURN";
        public const string XML_HOLS_AUTHORISED = "HOLS_AUTHORISED";
        public const string XML_HOLS_ALLOWANCE = "HOLS_ALLOWANCE";
        public const string XML_HOLS_BALANCE = "HOLS_BALANCE";
        public const string XML_LINK_SEQ_ID_LIST = "LINK_SEQ_ID_LIST";
        public const string XML_ALL_TOIL_CAT_CODES = "ALL_TOIL_CAT_CODES";
        /// <summary>
        /// Same text as ATTACHMENTS above, held as a separate constant.
        /// </summary>
        public const string XML_ATTACHMENTS = "ATTACHMENTS";
        public const string XML_CAND_ID_LIST = "CAND_ID_LIST";
        public const string XML_STAGE_ID = "STAGE_ID";
        public const string XML_NEW_STAGE_ID = "NEW_STAGE_ID";
        public const string XML_USER_MESSAGES = "USER_MESSAGES";
        /// <summary>
        /// Same text as MESSAGE above, held as a separate constant.
        /// </summary>
        public const string XML_MESSAGE = "MESSAGE";
        public const string XML_LEVEL = "LEVEL";
        public const string XML_CODE = "CODE";
        /// <summary>
        /// Same text as DESCRIPTION above, held as a separate constant.
        /// </summary>
        public const string XML_DESCRIPTION = "DESCRIPTION";
        public const string XML_FIELDS = "FIELDS";
    }

}
