/*
 * Server receivers for GST_2ITCReceived_BLL: a factory for an empty GST_2ITCReceived, an insert of
 * the ITC received register and a read of it by month and year. Each server call is given a local
 * WebtelException, and its ExceptionCarrier.AsBrasatia form then replaces the caller's
 * BrasatiaException.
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
    /// <summary>The server receivers of GST_2ITCReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2ITCReceived_BLL
    {
        static class ItcReceivedFactory
        {
            public static GST_2ITCReceived ClearGST_2ITCReceivedObject() { return new GST_2ITCReceived(); }
        }
        static class ItcReceivedInserter
        {
            public static bool InsertGST2ITCReceivedRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The server member reports through a WebtelException. A local one is passed, and
                // the caller's ref variable is reassigned only after the call returns.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST2ITCReceived_DALC_ITCReceivedRegister(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class ItcReceivedQuery
        {
            /// <summary>
            /// Only month and year are sent, month first. No assessee or premise goes to the server
            /// member.
            /// </summary>
            public static DataSet GetGST2ITCReceivedRegisterByMonthId(GetRemotClassObject remoteClient, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetITCReceivedData(MonthId, Fyear, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
