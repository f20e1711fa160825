/*
 * Extension methods on the server proxy that give the server's LocalUpdate_DALC_* members the
 * names LocalUpdate_BLL calls them by. Each method passes its arguments, and the caller's
 * BrasatiaException by ref, straight through. The server therefore writes any error details into
 * the caller's own carrier, and the result comes back untouched. Because they are extensions, they
 * read as instance calls on remoteClient.
 */
using System;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's LocalUpdate_DALC_* members under the names LocalUpdate_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// Differs from Get_ServerConfigXML only by letter case and the file-name parameter; it
        /// fetches the named zip file's bytes from the server.
        /// </summary>
        public static byte[] Get_ServerConfigXml(this GetRemotClassObject remoteClient, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_Get_Get_ZipFile(FileName, ref webexception);
        }
        public static decimal Get_ServerVersion(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_Get_ServerVersion(ref webexception);
        }
        public static decimal Get_ServerLocalUpdateVersion(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_Get_Get_ServerLocalUpdateVersion(ref webexception);
        }
        public static byte[] Get_ServerConfigXML(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_Get_Get_ConfigXML(ref webexception);
        }
        public static bool CreateServerTempFolder(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_CreateTempFolder(ref webexception);
        }
        /// <summary>
        /// Uploads the zip bytes to the server under FileName; the bool result comes from the
        /// server and is returned as is.
        /// </summary>
        public static bool TransferZipFileFromClientToServer(this GetRemotClassObject remoteClient, byte[] binFile, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_Set_Get_ZipFile(binFile, FileName, ref webexception);
        }
        public static bool CloseServerandUpdate(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_CloseServerandUpdate(ref webexception);
        }
        public static bool CheckLocalUpdateDisabled(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.LocalUpdate_DALC_CheckLocalUpdateDisabled(ref webexception);
        }
    }
}
