using System.Web;

namespace RecAndPortWs.Constants
{
    /// <summary>
    /// Strings that translate into unique values provided when JSON is returned. These do not
    /// change and are dependent on what has been coded within RESTService, hence why we need them within this class
    /// </summary>
    public static class FieldName
    {
        //-- JSON field names
        public const string SUMMARY = "summary";
        public const string DETAILS = "details";
        public const string JOBDESCRIPTION = "Job Description";
        public const string PERIOD = "Period";
        public const string CODE = "code";
        public const string DESCRIPTION = "description";
        public const string SELECT = "SELECT";
        public const string DATA = "DATA";
        public const string YEAR = "Year";
    }
}
