/*
 * Provides static helpers that read text resources embedded in this assembly, convert between
 * DateTime values and Unix-epoch seconds, find the machine's public IP address by querying several
 * web services in turn, and encode or decode UTF-8 text as Base64. The methods hold no state and
 * never call one another, so they can be used in any order.
 */
using System;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Http.Formatting;
using System.Net.Http.Headers;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Windows.Forms;


    public class Util
    {
        #region "constructor"

        public Util()
        {

        }

        #endregion

        #region "JSNFileData(string FileNameWithExtension)"
        /// <summary>
        /// To Get js,json file data
        /// </summary>
        /// <param name="FileNameWithExtension">Send file name  with extension</param>
        /// <returns>return file content</returns>
        public static string JSNFileData(string FileNameWithExtension)
        {
            try
            {
                // The resource name is the assembly's simple name (the text before the first comma
                // of its full name), then ".Utility.", then the file name; for example, assembly
                // "App, Version=..." and "a.json" give "App.Utility.a.json".
                System.Reflection.Assembly Util = typeof(Util).Assembly;
                string tilUitlityName = Util.FullName;
                string localFileName = tilUitlityName.Split(',')[0] + ".Utility." + FileNameWithExtension;
                // GetManifestResourceStream returns null when no resource has that name, and the
                // StreamReader constructor then throws ArgumentNullException, which the catch
                // block rethrows.
                Stream f = Util.GetManifestResourceStream(localFileName);
                StreamReader sr = new StreamReader(f);

                string txtContent = sr.ReadToEnd();
                f.Close();
                sr.Close();
                return txtContent;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// To Get the number of seconds since 1970-01-01 (UTC)
        /// </summary>
        /// <param name="endDate"></param>
        /// <returns>return seconds since 1970-01-01</returns>
        public static long DateTimeToNumber(DateTime endDate)
        {
            DateTime startDate = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
            // DateTime subtraction compares raw ticks and ignores Kind, so a Local or Unspecified
            // endDate is treated as if it were UTC. Dates before 1970 give negative results.
            TimeSpan total = endDate - startDate;
            double TotSec = total.TotalSeconds;
            // Formatting with "F0" rounds to whole seconds instead of truncating; for example,
            // 90.7 seconds becomes 91.
            return Convert.ToInt64(TotSec.ToString("F0"));
        }

        /// <summary>
        /// NumberToDateTime
        /// </summary>
        /// <param name="TotSecond"></param>
        /// <returns></returns>
        public static DateTime NumberToDateTime(long TotSecond)
        {
            DateTime epoch = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
            // The result has Kind Utc. AddSeconds throws ArgumentOutOfRangeException if the total
            // falls outside the DateTime range.
            epoch = epoch.AddSeconds(TotSecond);
            return epoch;
        }

        /// <summary>
        /// To Get Current IP Address
        /// </summary>
        /// <returns>return Current IP Address</returns>
        public static string GetExternalIPAddress()
        {
            string externalIP = string.Empty;
            try
            {
                using (WebClient client = new WebClient())
                {
                    client.Headers.Add("user-agent", "Mozilla/4.0 (Compatible; Windows NT 5.1; MSIE 6.0) (compatible; MSIE 6.0; Windows NT 5.1; .NET CLR 1.1.4322; .NET CLR 2.0.50727)");
                    try
                    {
                        // Any non-empty response body from this first service is returned as-is
                        // after trimming, and every later fallback is skipped.
                        byte[] Data = client.DownloadData("http://checkip.dyndns.org/");
                        externalIP = Encoding.UTF8.GetString(Data).Trim();
                    }
                    catch (WebException wex)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
            }

            // Each later block runs only while no earlier attempt has produced text. A failing
            // service leaves externalIP empty, so the next service is tried. If every attempt
            // fails, the method returns an empty string.
            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    // Only "\n" characters are removed here, unlike the Trim used in the first
                    // attempt.
                    externalIP = (new System.Net.WebClient()).DownloadString("http://icanhazip.com/").Replace("\n", "");
                }
                catch (Exception ex)
                {

                }
            }

            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    externalIP = (new System.Net.WebClient()).DownloadString("http://ipecho.net/plain").Replace("\n", "");
                }
                catch (Exception ex)
                {

                }
            }

            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    externalIP = (new System.Net.WebClient()).DownloadString("http://checkip.dyndns.org/").Replace("\n", "");
                }
                catch (Exception ex)
                {

                }
            }
            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    externalIP = (new System.Net.WebClient()).DownloadString("http://bot.whatismyipaddress.com/").Replace("\n", "");
                }
                catch (Exception ex)
                {

                }
            }
            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    // The same service is tried a second time if all of the services before it
                    // gave nothing.
                    externalIP = (new System.Net.WebClient()).DownloadString("http://icanhazip.com/").Replace("\n", "");
                }
                catch (Exception ex)
                {

                }
            }

            if (string.IsNullOrEmpty(externalIP) || externalIP == "")
            {
                try
                {
                    string Data = new StreamReader(WebRequest.Create("http://checkip.dyndns.org/").GetResponse().GetResponseStream()).ReadToEnd().Trim();
                    string[] checkIP = Data.Split(':');
                    string[] checkIP1 = checkIP[1].Substring(1).Split('<');
                    externalIP = checkIP1[0];
                }
                catch (Exception ex)
                {
                }
            }
            return externalIP;
        }
        #endregion

        #region "Base64Encode(string plainText)"

        /// <summary>
        /// To Encode text as Base64
        /// </summary>
        /// <returns>return Base64 text</returns>
        public static string Base64Encode(string plainText)
        {
            // A null argument throws ArgumentNullException. For example, "hi" encodes to "aGk=".
            var plainTextBytes = Encoding.UTF8.GetBytes(plainText);
            return System.Convert.ToBase64String(plainTextBytes);
        }

        #endregion

        #region "Base64Decode(string base64EncodedData)"
        /// <summary>
        /// To Decode Base64 text
        /// </summary>
        /// <returns>return decoded text</returns>
        public static string Base64Decode(string base64EncodedData)
        {
            // Input that is not valid Base64 throws FormatException. The decoded bytes are read as
            // UTF-8, so this reverses Base64Encode.
            var base64EncodedBytes = System.Convert.FromBase64String(base64EncodedData);
            return Encoding.UTF8.GetString(base64EncodedBytes);
        }

        #endregion

    }
