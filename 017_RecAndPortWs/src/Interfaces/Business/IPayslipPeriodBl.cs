namespace RecAndPortWs.Interfaces.Business
{
    /// <summary>
    /// CreatePeriodList keeps the periods whose code the "-!-" separated filter list names; an empty list keeps all.
    /// </summary>
    public interface IPayslipPeriodBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlResponse);
        string[] CreatePeriodList(string xmlResponse, string filterList);
        string GetPaySlipPeriods(string xmlData);
    }
}
