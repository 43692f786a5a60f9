/*
 * Reads PROCESSING_ERROR from a back-office reply through XmlReader and throws
 * WebFaultException<Message>. The host writes this as a JSON reply, 400 for an error text and 404
 * when there is no data.
 */
using System.Net;
using RecAndPortWs.Business;
using RecAndPortWs.Constants;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Models;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Turns a PROCESSING_ERROR in a back-office reply into a fault for the client.
    /// </summary>
    public class ErrorHandler : IErrorHandler
    {
        private readonly IXmlReader XmlReader = new XmlReader();

        public void ThrowExceptionIfError(string xml)
        {
            var errors = ReportErrors(xml);
            // An empty value means no error, and the method returns normally.
            if (errors != string.Empty)
                throw new WebFaultException<Message>(new Message(errors), HttpStatusCode.BadRequest);
        }

        public void ThrowNoDataException()
        {
            throw new WebFaultException<Message>(new Message(AppMessage.NO_DATA), HttpStatusCode.NotFound);
        }

        public string ReportErrors(string xml)
        {
            return XmlReader.GetElementValue(xml, "PROCESSING_ERROR");
        }
    }
}
