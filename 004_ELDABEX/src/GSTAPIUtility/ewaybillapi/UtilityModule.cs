using System;
using System.Text;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// Helpers of the e-way bill clients. The AES work is that of ewayBillEncryption, under the
    /// names the clients call.
    /// </summary>
    public static class UtilityModule
    {
        /// <summary>AES-256-ECB encryption of the text with the session key, in Base64.</summary>
        public static string Encrypt(string plainText, byte[] key)
        {
            return ewayBillEncryption.EncryptBySymmerticKey(plainText, key);
        }

        /// <summary>Decrypts Base64 AES-256-ECB data with the given key.</summary>
        public static string Decrypt(string encryptedText, byte[] key)
        {
            return ewayBillEncryption.DecryptBySymmerticKey(encryptedText, key);
        }

        /// <summary>Error replies come as Base64 JSON, not encrypted: this decodes them.</summary>
        public static string Decrypt(string base64Text)
        {
            return ewayBillEncryption.DecryptErrors(base64Text);
        }

        /// <summary>
        /// Drops the white space that stands outside JSON strings (line breaks, indents), so the
        /// payload is sent compact; text inside quotes is kept as it is.
        /// </summary>
        public static string replaceSpaces(string json)
        {
            if (string.IsNullOrEmpty(json))
                return json;
            StringBuilder sb = new StringBuilder(json.Length);
            bool inString = false;
            for (int i = 0; i < json.Length; i++)
            {
                char c = json[i];
                if (inString)
                {
                    sb.Append(c);
                    if (c == '\\' && i + 1 < json.Length)
                        sb.Append(json[++i]);
                    else if (c == '"')
                        inString = false;
                }
                else if (c == '"')
                {
                    inString = true;
                    sb.Append(c);
                }
                else if (!char.IsWhiteSpace(c))
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }

        public static string ToStringOrEmpty(object value)
        {
            return value == null || value == DBNull.Value ? string.Empty : value.ToString();
        }

        public static long ToLongOrDefault(string value)
        {
            long result;
            return long.TryParse(value == null ? null : value.Trim(), out result) ? result : 0;
        }

        /// <summary>
        /// Returns the user name when it holds only letters, digits and . _ @ -; anything else is
        /// refused with an ArgumentException before it is sent.
        /// </summary>
        public static string ValidateAlphaNumeric(string value)
        {
            foreach (char c in value)
            {
                if (!char.IsLetterOrDigit(c) && c != '.' && c != '_' && c != '@' && c != '-')
                    throw new ArgumentException("The user name holds a character that is not allowed: '" + c + "'.");
            }
            return value;
        }

        public static string ByteToBase64String(byte[] bytes)
        {
            return Convert.ToBase64String(bytes);
        }

        /// <summary>Seconds since 1970-01-01, as Util.DateTimeToNumber counts them.</summary>
        public static long DateTimeToLong(DateTime value)
        {
            return Util.DateTimeToNumber(value);
        }
    }
}
