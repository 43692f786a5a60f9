using System;
using System.Net;

namespace RecAndPortWs.Business
{
    /// <summary>
    /// A fault with an HTTP status and a detail for the client. Mono's System.ServiceModel.Web has
    /// no WebFaultException&lt;T&gt;, so the service carries its own; the host writes StatusCode and
    /// Detail (as JSON) as the reply.
    /// </summary>
    public class WebFaultException<T> : Exception
    {
        public WebFaultException(T detail, HttpStatusCode statusCode)
            : base(statusCode.ToString())
        {
            Detail = detail;
            StatusCode = statusCode;
        }

        public T Detail { get; }
        public HttpStatusCode StatusCode { get; }
    }
}
