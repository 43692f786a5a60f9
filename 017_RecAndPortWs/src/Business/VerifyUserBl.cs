using System.Linq;
using System.Net;
using System.Reflection;
using System.ServiceModel.Web;
using System.Web;
using RecAndPortWs.Constants;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Models;
using RecAndPortWs.Security;
using log4net;
using Newtonsoft.Json;
using XmlReader = RecAndPortWs.Helpers.XmlReader;
using XmlWriter = RecAndPortWs.Helpers.XmlWriter;

namespace RecAndPortWs.Business
{
    /// <inheritdoc />
    /// <summary>
    /// VERIFY_USER BL. This process will confirm that the login details passed in are valid and
    /// return the details of the verified user together with a token to use on every other call.
    /// </summary>
    public class VerifyUserBl : IVerifyUserBl
    {
        private readonly ILog Logger;
        private readonly IComWrapper ComWrapper;
        private readonly IXmlReader XmlReader;
        private readonly IXmlWriter XmlWriter;
        private readonly IXmlBuilder XmlBuilder;
        private readonly IAuthenticationBl AuthenticationBusServ;

        public VerifyUserBl()
        {
            Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
            XmlReader = new XmlReader();
            XmlWriter = new XmlWriter();
            ComWrapper = new ComWrapper();
            XmlBuilder = new XmlBuilder();
            AuthenticationBusServ = new AuthenticationBl();
        }

        public VerifyUserBl(
            ILog logger,
            IComWrapper comWrapper,
            IXmlReader xmlReader,
            IXmlWriter xmlWriter,
            IXmlBuilder xmlBuilder,
            IJsJsonReader jsonReader,
            IAuthenticationBl authenticationBusServ)
        {
            Logger = logger;
            XmlReader = xmlReader;
            XmlWriter = xmlWriter;
            ComWrapper = comWrapper;
            XmlBuilder = xmlBuilder;
            AuthenticationBusServ = authenticationBusServ;
        }

        /// <summary>
        /// Create a VERIFY_USER request to be passed to the web service
        /// </summary>
        /// <param name="xmlDocument"></param>
        /// <returns></returns>
        public string CreateVerifyUserXmlRequest(string xmlDocument)
        {
            var formRequest = string.Empty;

            //-- get the login variation ID - set it at the top level
            var loginVariationId = XmlReader.GetElement(xmlDocument, "LOGIN_VARIATION_ID");

            //-- get the password
            var password = XmlReader.GetElement(xmlDocument, "PASSWORD");

            //-- get the email
            var email = XmlReader.GetElementValue(xmlDocument, "EMAIL");

            //-- get the payroll bureau
            var payrollBureau = XmlReader.GetElementValue(xmlDocument, "PAYROLL_BUREAU");

            //-- get the source
            var source = XmlReader.GetElementValue(xmlDocument, "SOURCE");

            // if there is a valid security token passed in then verify the web user,
            // otherwise check login/pswd in db 
            string formWebUser;
            var userToken = XmlReader.GetElementValue(xmlDocument, "TOKEN");
            if (userToken.Length > 0)
                if (AuthenticationBusServ.IsValidTokenAsync(userToken)) {
                    formWebUser = Request.VERIFY_WEB_USER;
                }
                else
                {
                    //The token has expired, so do password validation instead.
                    formWebUser = Request.VERIFY_USER;
                }
            else
                formWebUser = Request.VERIFY_USER;

            XmlBuilder.AddStandardTags(xmlDocument, formWebUser, email, ref formRequest);

            XmlWriter.AddOrReplaceTag("USER_EMAIL", email, ref formRequest);

            //-- pass in the vb6 debug mode
            var vb6Debug = XmlReader.GetElementValue(xmlDocument, "VB6_DEBUG");
            var vb6DebugLevel = XmlReader.GetElementValue(xmlDocument, "VB6_DEBUG_LEVEL");
            XmlWriter.AddOrReplaceTag("VB6_DEBUG", vb6Debug, ref formRequest);
            XmlWriter.AddOrReplaceTag("VB6_DEBUG_LEVEL", vb6DebugLevel, ref formRequest);

            //-- pass in the payroll bureau
            XmlWriter.AddOrReplaceTag("PAYROLL_BUREAU", payrollBureau, ref formRequest);

            //-- add the login variation ID
            formRequest = formRequest + loginVariationId + password;

            return formRequest;
        }

        /// <summary>
        /// Given a set of standard Xml (as returned from iTrent)construct the 
        /// JSON request - used as the basis for the HTML Form
        /// </summary>
        /// <param name="xmlResponse"></param>
        /// <returns></returns>
        public User CreateUserFromResponseXml(string xmlResponse)
        {
            var user = new User();
            user.Admin = XmlReader.GetElementValue(xmlResponse, "ADMIN_USER");
            user.ErrorMessage = XmlReader.GetElementValue(xmlResponse, "ERROR");
            user.Email = XmlReader.GetElementValue(xmlResponse, "USER_EMAIL");
            user.Verified = XmlReader.GetElementValue(xmlResponse, "VERIFIED");
            user.PortalLocked = XmlReader.GetElementValue(xmlResponse, "PORTAL_LOCKED");

            if (user.Verified == Value.YES)
            {
                //-- pass back the token to use on every other call
                var oAuthBase = new OAuthBase();
                user.Nonce = oAuthBase.GenerateNonce();
                user.TimeStamp = oAuthBase.GenerateTimeStamp();
                user.ConsumerKey = XmlReader.GetElementValue(xmlResponse, "PUBLIC_KEY");
                user.Token = AuthenticationBusServ.GenerateToken(
                    XmlReader.GetElementValue(xmlResponse, "PRIVATE_KEY"), user, WebOperationContext.Current.IncomingRequest);
                user.PrivateKey = "";

                user.Forename = XmlReader.GetElementValue(xmlResponse, "FORENAME");
                user.Surname = XmlReader.GetElementValue(xmlResponse, "SURNAME");
                user.Role = XmlReader.GetElementValue(xmlResponse, "ROLE"); 
                user.UserName = XmlReader.GetElementValue(xmlResponse, "USER_NAME");
            }
            else
            {
                Logger.Debug("User is NOT verified.");
                throw new WebFaultException<Message>(new Message(AppMessage.INVALID_LOGIN), HttpStatusCode.Unauthorized);
            }
            return user;
        }
        

        public string VerifyUser(string xmlData)
        {
            Logger.Debug("ENTERED: VerifyUser BL");
            var formRequest = string.Empty;
            var rawResponse = string.Empty;
            var jsonResponse = string.Empty;
            const bool sensitiveData = true;
            var method = string.Empty;
            if (xmlData.Length > 0)
            {
                formRequest = CreateVerifyUserXmlRequest(xmlData);
                rawResponse = ComWrapper.StandardRequest(formRequest, method, sensitiveData);
                var user = CreateUserFromResponseXml(rawResponse);
                jsonResponse = JsonConvert.SerializeObject(user);
            }
            Logger.Debug("JSON returned, length: " + jsonResponse.Length);
            Logger.Debug("EXIT: VerifyUser BL");
            return jsonResponse;
        }
    }
}
