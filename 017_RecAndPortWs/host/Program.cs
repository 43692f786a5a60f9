/*
 * Starts the RecAndPortWs service on the loopback address, at the port given as the first argument
 * or else the Port appSetting. The endpoint uses WebHttpBinding with a 64 MiB message limit.
 * FaultReplies is added as a service behavior before the host opens. On open, it registers itself
 * as error handler on every channel dispatcher, so the service's own WebFaultException<T> reaches
 * the client as an HTTP status with a JSON body. Main then blocks for good, and only ending the
 * process stops the host.
 */
using System;
using System.Collections.ObjectModel;
using System.Configuration;
using System.Net;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.ServiceModel.Dispatcher;
using System.ServiceModel.Web;
using System.Threading;
using System.Runtime.Serialization.Json;
using RecAndPortWs.Interfaces;

namespace RecAndPortWsHost
{
    /// <summary>
    /// Hosts the RecAndPortWs REST service: RecAndPortWsHost.exe [port] (default: appSetting Port).
    /// JSON POST bodies reach the operations as raw streams through RawContentTypeMapper.
    /// </summary>
    internal static class Program
    {
        private static void Main(string[] args)
        {
            var port = args.Length > 0 ? args[0] : ConfigurationManager.AppSettings["Port"];
            var address = new Uri("http://127.0.0.1:" + port + "/");
            var binding = new WebHttpBinding
            {
                ContentTypeMapper = new RecAndPortWs.RawContentTypeMapper(),
                MaxReceivedMessageSize = 64 * 1024 * 1024
            };
            using (var host = new WebServiceHost(typeof(RecAndPortWs.RecAndPortWs), address))
            {
                // An empty relative address puts the endpoint at the base address itself.
                host.AddServiceEndpoint(typeof(IRecAndPortWs), binding, "");
                // Service behaviors are applied during Open, so this must come before host.Open().
                host.Description.Behaviors.Add(new FaultReplies());
                host.Open();
                Console.WriteLine("RecAndPortWs listening on " + address);
                // The using block's Dispose is reached only if this sleep ends.
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }

    /// <summary>
    /// Writes a WebFaultException thrown by an operation as its HTTP status with the detail as JSON.
    /// </summary>
    internal class FaultReplies : IServiceBehavior, IErrorHandler
    {
        public void ApplyDispatchBehavior(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase)
        {
            foreach (ChannelDispatcher dispatcher in serviceHostBase.ChannelDispatchers)
                dispatcher.ErrorHandlers.Add(this);
        }

        public void AddBindingParameters(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase,
            Collection<ServiceEndpoint> endpoints, BindingParameterCollection bindingParameters) { }

        public void Validate(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase) { }

        /// <summary>
        /// Returning true tells WCF the error is handled, so the channel is not aborted.
        /// </summary>
        public bool HandleError(Exception error) => true;

        public void ProvideFault(Exception error, MessageVersion version, ref Message fault)
        {
            var type = error.GetType();
            // Any other exception leaves fault untouched, so WCF's default reply goes out; any T
            // matches, e.g. WebFaultException<Message>.
            if (!type.IsGenericType || type.GetGenericTypeDefinition() != typeof(RecAndPortWs.Business.WebFaultException<>))
                return;
            // T is unknown here, so Detail and StatusCode are read through runtime binding.
            dynamic webFault = error;
            object detail = webFault.Detail;
            // The serializer uses the runtime type of detail; for Message this writes
            // {"message":"..."} through its DataMember name.
            fault = Message.CreateMessage(version, null, detail, new DataContractJsonSerializer(detail.GetType()));
            // This property makes the web encoder write the body as JSON rather than XML.
            fault.Properties.Add(WebBodyFormatMessageProperty.Name, new WebBodyFormatMessageProperty(WebContentFormat.Json));
            var http = new HttpResponseMessageProperty { StatusCode = webFault.StatusCode };
            http.Headers[HttpResponseHeader.ContentType] = "application/json; charset=utf-8";
            fault.Properties.Add(HttpResponseMessageProperty.Name, http);
        }
    }
}
