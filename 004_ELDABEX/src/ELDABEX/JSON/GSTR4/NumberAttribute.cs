/*
 * Marks a property or field with a read-only flag telling whether it holds a number, one attribute
 * per member.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Whether the field holds a number.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class NumberAttribute : Attribute
    {
        public NumberAttribute(bool isNumber)
        {
            IsNumber = isNumber;
        }

        public bool IsNumber { get; }
    }
}
