namespace RecAndPortWs.Models
{
    /// <summary>
    /// One MESSAGE of a USER_MESSAGES reply: level, code, description and the fields it names.
    /// </summary>
    public class UserMessage
    {
        public string level { get; set; }
        public string code { get; set; }
        public string description { get; set; }
        public string fields { get; set; }
    }
}
