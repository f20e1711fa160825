/*
 * Two receivers share this file. GST_AdvanceAdjustBulkUploadNmn_DAL only makes the empty
 * Gst_AdvAdjBulk entity, while GST_AdvAdjBulk_DAL makes the server calls: an insert of the
 * serialized rows and a read of one month. A caller builds rows on the first class's entity and
 * sends them through the second.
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
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_AdvanceAdjustBulkUploadNmn_DAL, joined to the server object's members.</summary>
            public static class GST_AdvanceAdjustBulkUploadNmn_DAL
            {
                public static GSTEntity.Gst_AdvAdjBulk GST_AdvAdjBulkTable()
                {
                    return new GSTEntity.Gst_AdvAdjBulk();
                }
            }
            /// <summary>The server receiver GST_AdvAdjBulk_DAL, joined to the server object's members.</summary>
            public static class GST_AdvAdjBulk_DAL
            {
                /// <summary>
                /// The server member is insertAdvadjBulk; a fresh carrier goes in by ref and comes
                /// back in the out parameter.
                /// </summary>
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.insertAdvadjBulk(bData, ref webexception);
                }
                /// <summary>
                /// Fyear comes before MonthId, the order the server member takes.
                /// </summary>
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_AdvadjBulk_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                }
            }
        }
    }
}
