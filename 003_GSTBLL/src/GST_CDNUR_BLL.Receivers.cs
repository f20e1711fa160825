/*
 * Forwards the CDNUR month reads and inserts of GST_CDNUR_BLL to the remote client.
 * GetCurrentMonthData passes assessee, premise, Fyear and MonthId through in that order, and
 * InsertData sends a byte[] payload to the GST_CDNUR_DALC member. Each method sets its out
 * exception to a new instance before the remote call takes it by ref.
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
    /// <summary>The server receivers of GST_CDNUR_BLL, joined to the server object's members.</summary>
    public partial class GST_CDNUR_BLL
    {
        sealed class GST_CDNUR_DALC
        {
            public DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CDNUR_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CDNUR_DALC(bData, ref webexception);
            }
        }
    }
}
