/*
 * Declares two void members and ReportErrors, which maps XML text to a string.
 */
namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IErrorHandler
    {
        void ThrowExceptionIfError(string xml);
        void ThrowNoDataException();
        string ReportErrors(string xml);
    }
}
