/*
 * Passes a request for R2R2A data for one assessee, premise, financial year and month to the
 * remote client. It returns that DataSet along with the exception object the call fills in.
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
    /// <summary>The server receivers of GST_R2R2A_Report_BLL, joined to the server object's members.</summary>
    public partial class GST_R2R2A_Report_BLL
    {
        static class GST_R2R2A_Report_DALC
        {
            public static DataSet R2R2A_Data_Bind(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                // The out parameter must be assigned before it can be passed by ref, so a fresh
                // instance is created first; the server may then fill it or replace it.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Get_ds_R2R2A_Data_FromDb_ro(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
