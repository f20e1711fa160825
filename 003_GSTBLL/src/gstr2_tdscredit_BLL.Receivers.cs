using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of gstr2_tdscredit_BLL, joined to the server object's members.</summary>
    public partial class gstr2_tdscredit_BLL
    {
        static class TdsCreditFactory
        {
            public static gstr2_tdscredit GetgstTDSToalDataTable() { return new gstr2_tdscredit(); }
        }
        static class TdsCreditInserter
        {
            public static bool Insertgstr2_tdscredit(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "gstr2_tdscredit_DALC_Insertgstr2_tdscredit", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class Holder312
        {
            public static bool Updategstr2_tdscredit(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "gstr2_tdscredit_DALC_Update", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
