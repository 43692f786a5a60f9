using System.Security.Cryptography;

namespace RecAndPortWs.Security
{
    /// <summary>
    /// Provides a predefined set of algorithms that are supported officially by the protocol
    /// </summary>
    public enum SignatureTypes
    {
        /// <summary>
        /// Member order fixes the underlying values, so reordering changes any stored numbers.
        /// </summary>
        HMACSHA1,
        PLAINTEXT,
        RSASHA1
    }
}
