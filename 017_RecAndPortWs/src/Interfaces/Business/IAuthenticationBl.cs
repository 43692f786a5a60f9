/*
 * Declares the authentication contract. Members read the WCF IncomingWebRequestContext, build
 * token strings through two overloads, look up a secret from an email address and XML, and return
 * boolean checks, two of which pass back an email address through an out parameter.
 */
using RecAndPortWs.Models;
using System;
using System.ServiceModel.Web;

namespace RecAndPortWs.Interfaces.Business
{
    public interface IAuthenticationBl
    {
        Uri GetUri(IncomingWebRequestContext context);
        string GenerateToken(string consumerSecret, User user, IncomingWebRequestContext context);
        string GenerateToken(string consumerKey, string consumerSecret, string timestamp, string nonce, IncomingWebRequestContext context);
        string CreateGetPrivateKeyXmlRequest(string userEmail, string xml);
        string GetConsumerSecret(string userEmail, string xml);
        bool AuthenicateUser(IncomingWebRequestContext context, string xml, out string emailAddress);
        bool IsValidAPIKey(string xml, out string emailAddress);
        bool IsValidTokenAsync(string strToken);
    }
}
