/*
 * Wraps the server's email design store and fetch for GST_EmailDesign_BLL. The insert sends a byte
 * payload, and the read returns a template's bytes by integer id. Both report errors through a
 * WebtelException converted from the server's BrasatiaException.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_EmailDesign_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert_EmailDesign_DAL(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Insert_EmailDesign_DALC(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static byte[] Get_EmailDoc_Byte(this GetRemotClassObject remoteClient, int templateId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            // The bytes are returned exactly as the server sends them, null included, with no
            // decoding here.
            byte[] result = remoteClient.Get_EmailDesign_DALC(templateId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
