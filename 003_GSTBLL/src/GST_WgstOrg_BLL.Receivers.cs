using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>
    /// The server receivers of GST_WgstOrg_BLL, joined to the server object's organisation and
    /// backup members, and the helpers that fold an error's text into the result carrier.
    /// </summary>
    public partial class GST_WgstOrg_BLL
    {
        static class DatabaseNameProvider
        {
            public static string fnf(GetRemotClassObject remoteClient) { return remoteClient.GetConfigDBName(); }
        }
        static class SingletonHolder363
        {
            public static DataSet kuk(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_WgstOrgData(ref webexception); }
        }
        static class SingletonHolder087
        {
            public static int jze(GetRemotClassObject remoteClient, string orgname, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_GST_WgstOrgInsert(orgname, ref webexception); }
        }
        static class SingletonHolder243
        {
            public static void kle(GetRemotClassObject remoteClient, string filename, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_Backup(filename, ref webexception); }
        }
        static class SingletonHolder399
        {
            public static void kxe(GetRemotClassObject remoteClient, string filename, string dbname, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_BackupNew(filename, dbname, ref webexception); }
        }
        static class SingletonHolder1192
        {
            public static void ljf(GetRemotClassObject remoteClient, string NewdbName, string backupfile, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_Restore(NewdbName, backupfile, ref webexception); }
        }

        /// <summary>The carrier comes fresh from ExceptionFactory; there is nothing to prepare in it before the call.</summary>
        static class Holder369
        {
            public static void jne(BrasatiaException.BrasatiaException webexception) { }
        }
        /// <summary>The carrier's error text so far.</summary>
        static class Holder232
        {
            public static string jcq(BrasatiaException.BrasatiaException webexception) { return webexception.ErrorMessage; }
        }
        /// <summary>The caught error's text.</summary>
        static class Marker225
        {
            public static string htt(Exception ex) { return ex.Message; }
        }
        /// <summary>Joins the carrier's text and the caught error's text.</summary>
        static class Marker163
        {
            public static string hoz(string first, string second) { return first + second; }
        }
        /// <summary>Marks the carrier as holding an error, with the given text.</summary>
        static class Marker101
        {
            public static void hkf(BrasatiaException.BrasatiaException webexception, string message)
            {
                webexception.ErrorMessage = message;
                webexception.IsError = true;
            }
        }
    }
}
