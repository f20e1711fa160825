using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and dialogs of GST_PurchaseMonthlyComparisonDump_BLL, joined to the server object's members.</summary>
    public partial class GST_PurchaseMonthlyComparisonDump_BLL
    {
        /// <summary>The server could not be reached: Retry tries again, Abort and Ignore give up the call.</summary>
        static DialogResult ShowSocketErrorMsg(bll_UtilFunction owner) { return owner.ConnectionErrFound(); }

        static DialogResult ShowCallError(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }

        static class objMessage
        {
            public static void MsgEntrySocketError(bll_UtilFunction owner) { owner.routine_Log(owner); }
        }

        static class ClientBLL
        {
            /// <summary>
            /// Whether the switch named key is on for the client database: a file named
            /// dbName_key.txt in the program folder turns it on (as tcp.txt does for the TCP channel).
            /// </summary>
            public static bool CheckConstant(string key, string dbName)
            {
                return File.Exists(Path.Combine(Application.StartupPath, dbName + "_" + key + ".txt"));
            }
        }

        static class SerializeData
        {
            public static byte[] Data(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        }

        static class Global
        {
            /// <summary>The rows from skip on, take of them.</summary>
            public static List<EntityPChild> GetLimitRecords(List<EntityPChild> rows, int skip, int take) { return rows.GetRange(skip, take); }

            /// <summary>The rows go to the server's GSTR-2 purchase-register dump insert.</summary>
            public static bool CheckDataTable(GetRemotClassObject remoteClient, List<EntityPChild> rows, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(rows, ref webexception);
            }

            /// <summary>The serialised batch goes to the same insert in one call.</summary>
            public static bool AddLogComplaint(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(bData, ref webexception);
            }
        }

        class GST_DumpInvoiceBasedOnMonthAndYearDAL
        {
            public DataSet GetDumpInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GSTR2DumpGetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
