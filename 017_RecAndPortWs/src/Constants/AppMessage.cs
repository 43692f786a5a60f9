/*
 * User-facing message texts; those with {0} or {1} are format strings. GENERIC_ERROR doubles its
 * braces so that, once formatted, it becomes a one-property JSON object keyed ERROR.
 */
namespace RecAndPortWs.Constants
{
    public static class AppMessage
    {
        public const string EMAIL_SENT_SUCCESS = @"An email has been sent to {0} with further instructions.";
        public const string PASSWORD_CHANGED_SUCCESS = @"Password successfully changed";
        public const string APP_VERSION_RESPONSE = @"Version: {0} Date: {1}";
        public const string NO_PAYSLIPS = @"There are currently no valid payroll periods to display.";
        public const string GENERIC_ERROR = @"{{""ERROR"":""{0}""}}";
        public const string NO_DATA = @"There are no records available to display.";
        public const string INVALID_LOGIN = @"This login is not valid.Please try again.";
        public const string NO_P60 = @"There are currently no P60s available to display.";
    }
}
