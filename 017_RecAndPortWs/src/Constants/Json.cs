namespace RecAndPortWs.Constants
{
    /// <summary>
    /// Value to return if no data is available
    /// </summary>
    public static class Json
    {
        public const string RESPONSE_PROPERTY = "response";
        public const string NO_DATA_VALUE = "no data to return";
    }
}
