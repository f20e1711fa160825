/*
 * Stores, for each property or field, its JSON-form settings: inclusion, presence, key flag and
 * array flag. All are read-only after construction.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>How the field stands in the JSON form.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class JsonAttribute : Attribute
    {
        public JsonAttribute(bool include, JsonEnums presence, bool isKey, bool isArray)
        {
            Include = include;
            Presence = presence;
            IsKey = isKey;
            IsArray = isArray;
        }

        public bool Include { get; }
        /// <summary>
        /// JsonEnums declares only Optional, so no other named presence can be given.
        /// </summary>
        public JsonEnums Presence { get; }
        public bool IsKey { get; }
        public bool IsArray { get; }
    }
}
