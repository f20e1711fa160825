using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The error code and message shown when the field fails its check.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class CAAttribute : Attribute
    {
        public CAAttribute(int code, string message)
        {
            Code = code;
            Message = message;
        }

        public int Code { get; }
        public string Message { get; }
    }
}
