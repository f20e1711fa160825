/*
 * Forwards the cash payable premise reads and inserts of GST_CashPayable_BLL to the remote client.
 * GetPremiseDetails takes a long assessee id with Fyear and MonthId but no premise id, and returns
 * the DataSet of the remote GetPremiseMaster member. InsertData sends a byte[] payload. Each
 * method gives the caller a new exception instance, which the remote call takes by ref.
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
    /// <summary>The server receivers of GST_CashPayable_BLL, joined to the server object's members.</summary>
    public partial class GST_CashPayable_BLL
    {
        sealed class CashPayable_DALC
        {
            public DataSet GetPremiseDetails(GetRemotClassObject remoteClient, long Assesseeid, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CashPayable_DALC_GetPremiseMaster(Assesseeid, Fyear, MonthId, ref webexception);
            }
            public bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CashPayable_DALC_Insert(bData, ref webexception);
            }
        }
    }
}
