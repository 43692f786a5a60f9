/*
 * Signs requests with OAuth 1.0 HMAC-SHA1. GenerateSignature builds the base string through
 * GenerateSignatureBase and returns the signature. The normalized URL and parameters it passes
 * back are there to build the request. Callers supply the nonce and timestamp from the two
 * generators. One static Random, guarded by a lock, serves every instance.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Web;

namespace RecAndPortWs.Security
{
    /// <summary>
    /// OAuth 1.0 request signing (HMAC-SHA1): the signature base string is the method, the
    /// normalized URL and the sorted, encoded parameters, each percent-encoded and joined by '&amp;';
    /// the key is the encoded consumer secret and token secret joined by '&amp;'.
    /// </summary>
    public class OAuthBase
    {
        private static readonly Random random = new Random();

        public string GenerateNonce()
        {
            // Random is not thread-safe and this instance is shared, hence the lock. The upper
            // bound is exclusive, so nonces run from 123400 to 9999998.
            lock (random)
                return random.Next(123400, 9999999).ToString();
        }

        public string GenerateTimeStamp()
        {
            // Gives whole seconds since the Unix epoch in UTC; Convert.ToInt64 rounds the
            // fractional seconds to the nearest whole second.
            return Convert.ToInt64((DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalSeconds).ToString();
        }

        public static string UrlEncode(string value)
        {
            // Null becomes an empty string, so a missing secret or token is encoded as empty.
            return Uri.EscapeDataString(value ?? string.Empty);
        }

        public string GenerateSignatureBase(Uri url, string consumerKey, string token, string httpMethod, string timeStamp,
            string nonce, string signatureType, out string normalizedUrl, out string normalizedRequestParameters)
        {
            var parameters = new List<KeyValuePair<string, string>>();
            var query = HttpUtility.ParseQueryString(url.Query);
            // The query's own oauth_ parameters are dropped in favour of those added below. Keys
            // without '=' come back null and are skipped. ParseQueryString decodes values, which
            // are encoded again when joined.
            foreach (string key in query.AllKeys.Where(k => k != null && !k.StartsWith("oauth_")))
                parameters.Add(new KeyValuePair<string, string>(key, query[key]));
            parameters.Add(new KeyValuePair<string, string>("oauth_version", "1.0"));
            parameters.Add(new KeyValuePair<string, string>("oauth_nonce", nonce));
            parameters.Add(new KeyValuePair<string, string>("oauth_timestamp", timeStamp));
            parameters.Add(new KeyValuePair<string, string>("oauth_signature_method", signatureType));
            parameters.Add(new KeyValuePair<string, string>("oauth_consumer_key", consumerKey));
            // oauth_token is left out entirely when no token is given.
            if (!string.IsNullOrEmpty(token))
                parameters.Add(new KeyValuePair<string, string>("oauth_token", token));

            normalizedUrl = url.Scheme + "://" + url.Host + (url.IsDefaultPort ? "" : ":" + url.Port) + url.AbsolutePath;
            // Pairs are encoded first, then sorted ordinally by key and then by value, so a=2,
            // b=1, a=1 gives a=1&a=2&b=1.
            normalizedRequestParameters = string.Join("&", parameters
                .Select(p => new KeyValuePair<string, string>(UrlEncode(p.Key), UrlEncode(p.Value)))
                .OrderBy(p => p.Key, StringComparer.Ordinal).ThenBy(p => p.Value, StringComparer.Ordinal)
                .Select(p => p.Key + "=" + p.Value));

            // The joined parameters are encoded a second time, so their & and = appear as %26 and
            // %3D.
            return httpMethod.ToUpper() + "&" + UrlEncode(normalizedUrl) + "&" + UrlEncode(normalizedRequestParameters);
        }

        public string GenerateSignature(Uri url, string consumerKey, string consumerSecret, string token, string tokenSecret,
            string httpMethod, string timeStamp, string nonce, ref string normalizedUrl, ref string normalizedRequestParameters)
        {
            var signatureBase = GenerateSignatureBase(url, consumerKey, token, httpMethod, timeStamp, nonce, "HMAC-SHA1",
                out normalizedUrl, out normalizedRequestParameters);
            // The key is the encoded consumer secret and token secret joined by '&'. The 20-byte
            // SHA-1 digest gives a 28-character Base64 string.
            using (var hmac = new HMACSHA1(Encoding.ASCII.GetBytes(UrlEncode(consumerSecret) + "&" + UrlEncode(tokenSecret))))
                return Convert.ToBase64String(hmac.ComputeHash(Encoding.ASCII.GetBytes(signatureBase)));
        }
    }
}
