using System;

namespace ELDABEX.API
{
    /// <summary>
    /// The answer the portal gives instead of the data when the data is large (a download token).
    /// The clients only hand it on (ELDABEXResult.AddData); no code reads its fields, so none are
    /// declared.
    /// </summary>
    [Serializable]
    public class TokenResponse
    {
    }
}
