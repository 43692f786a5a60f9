namespace RecAndPortWs.Interfaces.Business
{
    /// <summary>
    /// CreatePeriodList splits the reply on the given separator.
    /// </summary>
    public interface IPayslipPeriodBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlResponse);
        string[] CreatePeriodList(string xmlResponse, string seperator);
        string GetPaySlipPeriods(string xmlData);
    }
}
