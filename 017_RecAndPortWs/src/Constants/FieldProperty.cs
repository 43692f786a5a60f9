namespace RecAndPortWs.Constants
{
    /// <summary>
    ///Properties of a field within a form definition field list
    /// </summary>
    public static class FieldProperty
    {
       
        public const string CAPTION = "caption";
        public const string TYPE = "type";
        public const string LENGTH = "length";
        public const string MANDATORY = "mandatory";
        public const string VALUE = "value";
        public const string UPDATE = "update";
    }
}
