using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Marks a field kept out of the user's view.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class HiddenAttribute : Attribute
    {
        public HiddenAttribute(HiddenEnums kind)
        {
            Kind = kind;
        }

        public HiddenEnums Kind { get; }
    }
}
