/*
 * Forwards the challan inserts, deletes and list reads of GST_ChallanDetails_BLL to the remote
 * GST_ChallanTaxPaid_DALC_* members, the same ones GST_ChallanTaxPaid_BLL uses. Here the exception
 * stays a BrasatiaException, and each method sets it to a new instance before the call takes it by
 * ref.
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
    /// <summary>The server receivers of GST_ChallanDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_ChallanDetails_BLL
    {
        sealed class GST_ChallanDetails_DALC
        {
            public bool InsertChallan(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid(bData, ref webexception);
            }
            /// <summary>
            /// The key is a string Id rather than a number, and goes through as given.
            /// </summary>
            public bool DeleteChallan(GetRemotClassObject remoteClient, string Id, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid(Id, ref webexception);
            }
            /// <summary>
            /// No filter is passed, so the scope of the list rests wholly on the remote member.
            /// </summary>
            public DataSet GetChallanData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList(ref webexception);
            }
        }
    }
}
