/*
 * Form reference and option strings. GET_ATTACHMENTS is compared with a reply's OPTION element to
 * switch the update reply to an attachments list.
 */
namespace RecAndPortWs.Constants
{
    public static class FormReference
    {
        //-- query
        public const string PAYSLIP = "PAYSLIP";
        public const string P60 = "P60";
        public const string NOTES = "NOTES";
        public const string NOTE = "NOTE";
        public const string REPORT = "REPORT";
        public const string LEAVEBALANCE = "LEAVEBALANCE";
        public const string GET_ATTACHMENTS = "GET_ATTACHMENTS";
    }
}
