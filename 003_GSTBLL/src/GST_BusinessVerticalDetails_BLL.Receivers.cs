/*
 * Forwards the business vertical detail reads and inserts of GST_BusinessVerticalDetails_BLL to
 * the remote client. The read takes assessee id, premise id and fyear and returns a DataSet. The
 * insert sends a byte[] payload and returns the remote bool. Both give the caller a new exception
 * instance, which the remote member gets by ref.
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
    /// <summary>The server receivers of GST_BusinessVerticalDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_BusinessVerticalDetails_BLL
    {
        sealed class GST_BusinessVerticalDetails_DALC
        {
            public DataSet GetBusinessVerticalDetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetBusinessVerticalDetailsData(AssesseeId, PremiseId, fyear, ref webexception);
            }
            public bool InsertBusinessVerticalDetails(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_BusinessVerticalDetail_DALC_InserBusinessVertical(bData, ref webexception);
            }
        }
    }
}
