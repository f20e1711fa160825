/*
 * Server receivers for GST_2ATransactions_BLL: one insert and two month readers. Each calls one
 * server member with a local BrasatiaException and gives it back to the caller as a
 * WebtelException through ExceptionCarrier.AsWebtel.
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
    /// <summary>The server receivers of GST_2ATransactions_BLL, joined to the server object's members.</summary>
    public partial class GST_2ATransactions_BLL
    {
        static class db
        {
            public static bool DA_InsertGST_2ATransactions(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                // The out parameter is set from the local only after the server call, so it always
                // reflects the object that call received.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_2ATRANSACTIONS_DALC_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet DA_GetCurrentMonthData2ATrans(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // ReturnType and ReturnModule are forwarded without inspection. Which rows come
                // back depends on them and on the server member alone.
                DataSet result = remoteClient.GST_2ATRANSACTIONS_DALC_Get2ATransData(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Although this class is named for 2A, this reader calls the 2B transactions member.
            /// Its arguments match the 2A reader one for one.
            /// </summary>
            public static DataSet DA_GetCurrentMonthData2BTrans(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_2BTRANSACTIONS_DALC_Get2BTransData(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
