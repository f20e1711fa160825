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
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Insert_EmailDesign_DALC", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static byte[] Get_EmailDoc_Byte(this GetRemotClassObject remoteClient, int templateId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { templateId, e };
            byte[] result = RemoteByName.Call<byte[]>(remoteClient, "Get_EmailDesign_DALC", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
