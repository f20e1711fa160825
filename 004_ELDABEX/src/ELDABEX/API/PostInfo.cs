using System;

namespace ELDABEX.API
{
    /// <summary>
    /// The decrypted answer to a submit/generate/offset call. The clients only hand it on as the
    /// result's Data; no code reads its fields, so none are declared.
    /// </summary>
    [Serializable]
    public class PostInfo
    {
    }
}
