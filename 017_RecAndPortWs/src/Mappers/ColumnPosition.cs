namespace RecAndPortWs.Mappers
{
    /// <summary>
    /// A column of an ADO XML rowset and its position.
    /// </summary>
    public class ColumnPosition
    {
        public int intColumnPosition;
        public string strColumnName;
    }
}
