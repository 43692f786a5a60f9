namespace RecAndPortWs.Models
{
    /// <summary>
    /// A master field and the field whose list depends on it.
    /// </summary>
    public class LinkedFields
    {
        public string MasterField { get; set; }
        public string LinkedField { get; set; }
    }
}
