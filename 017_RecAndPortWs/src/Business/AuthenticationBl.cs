using log4net;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Models;
using RecAndPortWs.Security;
using System;
using System.Collections.Specialized;
using System.Linq;
using System.Net;
using System.Reflection;
using System.ServiceModel.Web;
using System.IdentityModel.Tokens.Jwt;
using System.Threading;
using System.Security.Claims;
using Microsoft.IdentityModel.Tokens;
using Microsoft.IdentityModel.Protocols.OpenIdConnect;
using Microsoft.IdentityModel.Protocols;

namespace RecAndPortWs.Business
{
    public class AuthenticationBl : IAuthenticationBl
    {
        private readonly ILog Logger;
        private readonly IComWrapper ComWrapper;
        private readonly IXmlReader XmlReader;
        private readonly IXmlBuilder XmlBuilder;

        public AuthenticationBl()
        {
            this.Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
            this.ComWrapper = new ComWrapper();
            this.XmlReader = new XmlReader();
            this.XmlBuilder = new XmlBuilder();
            log4net.Config.XmlConfigurator.Configure();
        }

        public AuthenticationBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlBuilder xmlBuilder)
        {
            this.Logger = logger;
            this.ComWrapper = comWrapper;
            this.XmlReader = xmlReader;
            this.XmlBuilder = xmlBuilder;
        }

        /// <summary>
        /// Retrieves System uri
        /// </summary>
        /// <param name="context"> Window communication framework class</param>
        /// <returns>Uri class</returns>
        public Uri GetUri(IncomingWebRequestContext context)
        {
            string localPath = context.UriTemplateMatch.RequestUri.GetLeftPart(UriPartial.Authority);
            Uri uri = new Uri(localPath);
            return uri;
        }

        /// <summary>
        /// Generated token
        /// </summary>
        /// <param name="consumerSecret"></param>
        /// <param name="user"></param>
        /// <param name="context"></param>
        /// <returns></returns>
        public string GenerateToken(string consumerSecret,User user, IncomingWebRequestContext context)
        {
            return GenerateToken(user.ConsumerKey,consumerSecret,user.TimeStamp, user.Nonce, context);
        }

        /// <summary>
        /// Generates the authentication token for web service security.
        /// The client generates the token the same way and sends it,
        /// so both tokens can be compared.
        /// </summary>
        /// <param name="consumerKey"> User key</param>
        /// <param name="consumerSecret"> Secret </param>
        /// <param name="timestamp"> timestamp</param>
        /// <param name="nonce"> nonce</param>
        /// <param name="context"> translated info</param>
        /// <returns></returns>
        public string GenerateToken(string consumerKey, string consumerSecret, string timestamp, string nonce, IncomingWebRequestContext context)
        {
            Uri uri = GetUri(context);
            string normalizedUrl = string.Empty, normalizedRequestParameters = string.Empty;

            OAuthBase oauthBase = new OAuthBase();

            //It is important to have parameters in alphabetical order === for signature
            string sig = oauthBase.GenerateSignature(uri, consumerKey, consumerSecret,
            null,
            null,
            "GET",
            timestamp,
            nonce,
            ref normalizedUrl, ref normalizedRequestParameters);


            return sig;
        }

        public string CreateGetPrivateKeyXmlRequest(string userEmail, string xml)
        {
            string xmlGetPk="";

            this.XmlBuilder.AddStandardTags(xml, "GET_PRIVATE_KEY", userEmail, ref xmlGetPk);

            return xmlGetPk;
        }

        /// <summary>
        /// Calls windows service GetPK method
        /// </summary>
        /// <param name="userEmail">email</param>
        /// <returns>Return secret key</returns>
        public string GetConsumerSecret(string userEmail, string xml)
        {
            Logger.Debug("ENTERED AuthenticationBl GetConsumerSecret ");

            string xmlGetPk = CreateGetPrivateKeyXmlRequest(userEmail,xml);
            string result = ComWrapper.StandardRequest(xmlGetPk, string.Empty);

            var key = this.XmlReader.GetElementValue(result, "PRIVATE_KEY");
            Logger.Debug("EXIT AuthenticationBl GetConsumerSecret.");
            return key;
        }

        /// <summary>
        ///  Uses the values in _header to generate a token that must then match those passed in 
        ///           the header of the rest request from the client.
        /// </summary>
        /// <param name="context"></param>
        /// <returns></returns>
        public bool AuthenicateUser(IncomingWebRequestContext context, string xml, out string emailAddress)
        {
            Logger.Debug("ENTERED AuthenticationBl AuthenicateUser ");


            bool result = false;
            emailAddress = string.Empty;

            NameValueCollection _headers = WebOperationContext.Current.IncomingRequest.Headers;
            if (_headers != null && _headers.Count > 0)
            {
                var email = _headers["oauth_email"];
                emailAddress = email;
                Logger.Debug("AuthenicateUser Email:"+email);
                string consumerSecret = GetConsumerSecret(email,xml);
                string token = GenerateToken(_headers["oauth_consumerkey"],
                    consumerSecret, _headers["oauth_timestamp"], _headers["oauth_nonce"], context);
                Logger.Debug("AuthenicateUser: header_token: "+_headers["oauth_token"]+" local_token: " +token);
                result = _headers["oauth_token"] == token;

            }

            Logger.Debug("EXIT AuthenicateUser - Result: "+result.ToString());

            return result;
        }


        /// <summary>
        /// This determines whether the client is authorised to use our AppCode and can just be done
        /// at the start of each method.
        /// An invalid API key sets a 401-Unauthorized status on the response to the client
        /// </summary>
        /// <returns></returns>
        public bool IsValidAPIKey(string xml, out string emailAddress)
        {
            if (AuthenicateUser(WebOperationContext.Current.IncomingRequest, xml,out emailAddress))
            {
                return true;
            }

            WebOperationContext.Current.OutgoingResponse.StatusCode = HttpStatusCode.Unauthorized;
            return false;
        }

        /// <summary>
        /// Test and validate the access token
        /// </summary>
        /// <param name="token"></param>
        /// <returns></returns>
        public bool IsValidTokenAsync(string strToken)
        {
            Logger.Debug("ENTERED AuthenticationBl IsValidToken ");
            bool result = ValidateAccessToken(strToken);
            Logger.Debug("EXIT IsValidToken - Result: " + result.ToString());

            return result;
        }

        /// <summary>
        /// Validates the token against the signing keys published by Microsoft's
        /// OpenID configuration endpoint.
        /// It also confirms that if an expiration and/or not before date/time is given, that the token is also
        /// currently within those dates.
        /// </summary>
        /// <param name="token">The token to validate.</param>
        /// <returns>True if token is validated, false otherwise.</returns>
        public bool ValidateAccessToken(string token)
        {
            bool result = false;
            Logger.Debug("ENTERING ValidateAccessToken");

            var stsDiscoveryEndpoint = System.Configuration.ConfigurationManager.AppSettings["StsDiscoveryEndpoint"] ?? "https://login.microsoftonline.com/common/v2.0/.well-known/openid-configuration";


            try
            {
            // Setup caching of config signingkeys etc.....
            IConfigurationManager<OpenIdConnectConfiguration> configManager = new ConfigurationManager<OpenIdConnectConfiguration>(stsDiscoveryEndpoint, new OpenIdConnectConfigurationRetriever());
            OpenIdConnectConfiguration config = configManager.GetConfigurationAsync(CancellationToken.None).GetAwaiter().GetResult();

            var tokenValidationParameters = new TokenValidationParameters
            {
                ValidateAudience = false,
                ValidateIssuer = false,
                IssuerSigningKeys = config.SigningKeys,
                ValidateLifetime = true
            };
                JwtSecurityTokenHandler tokenHandler = new JwtSecurityTokenHandler();
                SecurityToken validatedToken;
                ClaimsPrincipal claimsPrincipal = tokenHandler.ValidateToken(token, tokenValidationParameters, out validatedToken);
                JwtSecurityToken validJwt = validatedToken as JwtSecurityToken;
                if (validJwt != null)
                    result = true;
            }
            catch (Exception ex)
            {
                Logger.Debug(ex.Message + ". " + ex.StackTrace);

            }
            Logger.Debug("EXITING ValidateAccessToken");

            return result;
        }


    }

}
