using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_EmailMessage_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert_EmailMessage_DAL(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Insert_EmailMessage_DLL", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static bool Call_GST_EmailMessageExe(this GetRemotClassObject remoteClient, long assesseeId, long premiseId, int startDate, int sendType, string retryIds, string dbName, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { assesseeId, premiseId, startDate, sendType, retryIds, dbName, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Call_GST_EmailMessageExe_DLL", args);
            e = (BrasatiaException.BrasatiaException)args[6];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
