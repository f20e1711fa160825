using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>JSON and Base64 helpers of the e-way bill clients.</summary>
    public static class CommonHelper
    {
        /// <summary>The object as JSON, for the call log.</summary>
        public static string SerializeToJsonAPI(object value)
        {
            return JsonConvert.SerializeObject(value);
        }

        /// <summary>Decodes a Base64 UTF-8 text (the error JSON of a reply).</summary>
        public static string Base64Decode(string base64Text)
        {
            return ewayBillEncryption.DecryptErrors(base64Text);
        }
    }
}
