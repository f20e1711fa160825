using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>JSON, Base64 and error-message helpers of the e-way bill clients.</summary>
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

        /// <summary>
        /// Adds one "code+text" piece of a reply's error message ("1234Bad date": key "1234", text
        /// "Bad date"). The piece is trimmed, and a piece shorter than a 4-character code is skipped.
        /// A code that appears twice keeps its texts together under one key.
        /// </summary>
        public static void AddErrorPiece(Dictionary<string, string[]> errors, string error)
        {
            string piece = error.Trim();
            if (piece.Length >= 4)
            {
                string code = piece.Substring(0, 4);
                string[] texts = new string[] { piece.Substring(4) };
                if (errors.ContainsKey(code))
                    texts = errors[code].Concat(texts).ToArray();
                errors[code] = texts;
            }
        }
    }
}
