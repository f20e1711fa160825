using System;

namespace ELDABEX.API
{
    /// <summary>The decrypted answer to a save (PUT): the reference id to query its status with.</summary>
    [Serializable]
    public class PutInfo
    {
        public string reference_id { get; set; }
    }
}
