/*
 * Server receivers for GST_2ISDCreditReceived_BLL, split into small static classes: a factory for
 * an empty entity, an insert, an update and two list readers. Here the caller's exception is a
 * BrasatiaException passed by ref. The other three server calls are each given a new
 * WebtelException, and the caller's variable is then overwritten with ExceptionCarrier.AsBrasatia
 * of it, so any object the caller passed in is replaced rather than updated.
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
    /// <summary>The server receivers of GST_2ISDCreditReceived_BLL, joined to the server object's members.</summary>
    public partial class GST_2ISDCreditReceived_BLL
    {
        static class CreditReceivedFactory
        {
            /// <summary>
            /// Returns a new GST_2ISDCreditReceived on each call, so nothing set on an earlier
            /// object carries over.
            /// </summary>
            public static GST_2ISDCreditReceived ClearGST_2ISDCreditReceivedObject() { return new GST_2ISDCreditReceived(); }
        }
        static class CreditInsertService
        {
            /// <summary>
            /// Unlike the other methods here, the ref parameter reaches the server member as it is,
            /// so that member sees whatever object the caller supplied.
            /// </summary>
            public static bool Add(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_ISDCreditReceived_DALC_Insert(bData, ref webexception);
            }
        }
        static class CreditUpdateService
        {
            public static bool Update(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_2ISDCreditReceived_DALC_Update(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class IsdListReader
        {
            /// <summary>
            /// The caller's incoming exception is never read here. Only the converted result of the
            /// server member's WebtelException is left in it.
            /// </summary>
            public static DataSet GetGST2ISDList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_2ISDCreditReceived_DALC_GetISDList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class IsdCompareListReader
        {
            public static DataSet GetGST2ISDListForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_2ISDCreditReceived_DALC_GetISDListForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
