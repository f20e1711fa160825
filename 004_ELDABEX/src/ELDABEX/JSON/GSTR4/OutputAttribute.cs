using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Where a field goes in the output (flat, mapped, mandatory), with its column span and kind.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class OutputAttribute : Attribute
    {
        public OutputAttribute(OutputEnums kind, int from = 0, int to = 0, string code = null)
        {
            Kind = kind;
            From = from;
            To = to;
            Code = code;
        }

        public OutputEnums Kind { get; }
        public int From { get; }
        public int To { get; }
        public string Code { get; }
    }
}
