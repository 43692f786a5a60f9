using System.Runtime.Serialization;

namespace RecAndPortWs.Models
{
    /// <summary>
    /// The body of a fault returned to the client.
    /// </summary>
    [DataContract]
    public class Message
    {
        public Message(string text)
        {
            Text = text;
        }

        [DataMember(Name = "message")]
        public string Text { get; set; }
    }
}
