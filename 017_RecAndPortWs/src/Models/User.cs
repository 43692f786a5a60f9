namespace RecAndPortWs.Models
{
    /// <summary>
    /// The verified user returned by VerifyUser, with the token to send on every other call.
    /// </summary>
    public class User
    {
        public string Admin { get; set; }
        public string ErrorMessage { get; set; }
        public string Email { get; set; }
        public string Verified { get; set; }
        public string PortalLocked { get; set; }
        public string Nonce { get; set; }
        public string TimeStamp { get; set; }
        public string ConsumerKey { get; set; }
        public string Token { get; set; }
        public string PrivateKey { get; set; }
        public string Forename { get; set; }
        public string Surname { get; set; }
        public string Role { get; set; }
        public string UserName { get; set; }
    }
}
