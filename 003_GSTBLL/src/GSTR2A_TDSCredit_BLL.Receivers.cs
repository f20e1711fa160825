/*
 * Forwards the GSTR-2A TDS credit calls to a remote client object through a nested helper that
 * keeps no state. Insert and update send a byte array unchanged. The two reads fetch a DataSet for
 * an assessee, premise, financial year and month, one of them for comparison. Every call other
 * than opening and closing wraps its remote member the same way: a new WebtelException passed by
 * ref, then converted by ExceptionCarrier.AsBrasatia into the out BrasatiaException.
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
    /// <summary>The server receivers of GSTR2A_TDSCredit_BLL, joined to the server object's members.</summary>
    public partial class GSTR2A_TDSCredit_BLL
    {
        /// <summary>
        /// One stateless instance per business object; nothing is cached between calls.
        /// </summary>
        readonly ObjDalcCalls objDalc = new ObjDalcCalls();

        sealed class ObjDalcCalls
        {
            public bool OpenWithClientDBName(GetRemotClassObject remoteClient, string dbName)
            {
                return remoteClient.SelectDatabase(dbName);
            }
            /// <summary>
            /// Calls CloseConnection on the remote client passed in and returns nothing, so closing
            /// gives the caller no result to check.
            /// </summary>
            public void GSTR1A_Close(GetRemotClassObject remoteClient)
            {
                remoteClient.CloseConnection();
            }
            public bool InsertGSTR2A_TDSCredit(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GSTR2A_TDSCredit_DALC_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public bool UpdateGSTR2A_TDSCredit(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GSTR2A_TDSCredit_DALC_Update(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetGSTR2A_TDSCreditData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2A_TDSCredit_DALC_GetDataGSTR2A_TDSCredit(AssesseeId, PremiseId, Fyear, Monthid, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Takes the same arguments in the same order as GetGSTR2A_TDSCreditData and differs
            /// only in the remote member it calls.
            /// </summary>
            public DataSet GetGSTR2A_TDSCreditDataForCompare(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2A_TDSCredit_DALC_GetDataGSTR2A_TDSCreditForCompare(AssesseeId, PremiseId, Fyear, Monthid, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
