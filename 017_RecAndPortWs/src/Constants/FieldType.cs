/*
 * Field type strings written as a form field's type in JSON form definitions. PayslipPeriodBl
 * writes LIST both as a type and as the property name holding its entries.
 */
using System.Web;

namespace RecAndPortWs.Constants
{
    /// <summary>
    /// Types of field that can return JSON
    /// </summary>
    public static class FieldType
    {
        public const string STRING = "string";
        public const string DATE = "date";
        public const string HIDDEN = "hidden";
        public const string TEXTAREA = "textarea";
        public const string BOOLEAN = "boolean";
        public const string HEADER = "header";
        public const string TIME = "time";
        public const string NUMBER = "number";
        public const string PARAGRAPH = "paragraph";
        public const string LIST = "list";
    }
}
