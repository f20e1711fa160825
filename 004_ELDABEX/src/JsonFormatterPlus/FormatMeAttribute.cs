using System;

namespace JsonFormatterPlus
{
    /// <summary>
    /// Describes how a model member is shown and written in the return's JSON: its label, its
    /// maximum length, whether it holds a decimal amount, the item data type and the JSON type.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class FormatMeAttribute : Attribute
    {
        public string label { get; set; }
        public string maxlength { get; set; }
        public bool isdecimal { get; set; }
        public string DataTypeItem { get; set; }
        public JsonFormatType.Data TypeJSON { get; set; }
    }
}
