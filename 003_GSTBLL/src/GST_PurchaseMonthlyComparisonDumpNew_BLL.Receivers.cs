/*
 * Wraps calls on the remote client object in small nested helpers. These helpers select and close
 * the database, serialise row lists to bytes, insert dump rows in list or byte form, and read the
 * monthly invoice list. The connection-lost prompt, exit and error dialogs are passed to the
 * owning bll_UtilFunction. The ctk property exposes the same remoteClient that every helper
 * receives.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The server receivers of GST_PurchaseMonthlyComparisonDumpNew_BLL, joined to the server
    /// object's 2A dump members, and the connection and dialog idioms the class calls.
    /// </summary>
    public partial class GST_PurchaseMonthlyComparisonDumpNew_BLL
    {
        /// <summary>The remote object the calls go to.</summary>
        GetRemotClassObject ctk { get { return remoteClient; } }

        static class dMasterDal
        {
            /// <summary>
            /// The result is whatever SelectDatabase reports for the named database, so a false
            /// return means the database was not selected.
            /// </summary>
            public static bool OpenConnection(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        }
        static class comDAl
        {
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        }
        static class COMUtilityFunctionality
        {
            public static byte[] Serialize(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        }
        static class pcDal
        {
            public static bool AddPurchaseData2(GetRemotClassObject remoteClient, List<EntityPChild> rows, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(rows, ref webexception);
            }
            /// <summary>
            /// Takes a serialised byte array, such as Serialize returns, instead of the row list.
            /// Both forms go to overloads of the same remote insert method.
            /// </summary>
            public static bool AddPurchaseData3(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(bData, ref webexception);
            }
        }
        static class DumpInvoiceListReader
        {
            public static DataSet GetDumpInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int IsFrom2B)
            {
                // The remote call reports errors through a WebtelException, so a local one is
                // created for it.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GSTR2DumpGetInvoiceMonthlyListNew(AssesseeId, PremiseId, Fyear, MonthId, ref e, IsFrom2B);
                // The converted exception replaces whatever the caller passed in. The caller sees
                // only errors from this call.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        /// <summary>The lost-server prompt: Abort gives up the call, the other answers leave the application.</summary>
        static class exceptionLog
        {
            /// <summary>
            /// The answer from the prompt goes back to the caller, which decides whether to call
            /// ExitApplication.
            /// </summary>
            public static DialogResult LogError(bll_UtilFunction owner) { return owner.ConnectionErrFound(); }
            public static void ExitApplication(bll_UtilFunction owner) { owner.ExitApplication(); }
        }
        static class cExceptionLog
        {
            public static DialogResult LogError(Exception ex, bll_UtilFunction owner, string caption) { return owner.ShowMessageError(ex, caption); }
        }
    }
}
