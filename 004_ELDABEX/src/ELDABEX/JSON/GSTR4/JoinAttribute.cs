/*
 * Tags a property or field with a join kind fixed at construction. InnerJoin is the only JoinEnums
 * value.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>How the field joins its parent rows.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class JoinAttribute : Attribute
    {
        public JoinAttribute(JoinEnums kind)
        {
            Kind = kind;
        }

        public JoinEnums Kind { get; }
    }
}
