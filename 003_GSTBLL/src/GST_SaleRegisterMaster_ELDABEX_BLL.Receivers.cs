/*
 * Creates empty sale-register entities and forwards ELDABEX sale-register requests to the remote
 * object passed in, with one static method per server member. Each forwarding method assigns a new
 * BrasatiaException to its out parameter, hands it to the server call by ref and returns the
 * server's result unchanged, so the caller reads both the return value and the exception object
 * after the call. No state is kept between calls. The list overload of InsertSaleRegister is the
 * only method that changes its input before sending.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity makers of GST_SaleRegisterMaster_ELDABEX_BLL, joined to the server object's SaleRegisterMaster_DALC_* members.</summary>
    public partial class GST_SaleRegisterMaster_ELDABEX_BLL
    {
        /// <summary>
        /// Each maker returns a new, empty instance on every call, so callers never share an entity
        /// object through these methods.
        /// </summary>
        GST_SaleRegisterMaster_ELDABEX GetNewEntity_GST_SaleRegisterMaster_ELDABEX() { return new GST_SaleRegisterMaster_ELDABEX(); }
        GST_ItemwiseSaleRegister_ELDABEX GetNewEntity_GST_ItemwiseSaleRegister_ELDABEX() { return new GST_ItemwiseSaleRegister_ELDABEX(); }
        GST_SaleRegisterMaster GetNewEntity_GST_SaleRegisterMaster() { return new GST_SaleRegisterMaster(); }
        GST_ItemwiseSaleRegister GetNewEntity_GST_ItemwiseSaleRegister() { return new GST_ItemwiseSaleRegister(); }
        GST_SaleRegisterMasterDump GetNewEntity_GST_SaleRegisterMasterDump() { return new GST_SaleRegisterMasterDump(); }
        GST_ItemwiseSaleRegisterDump GetNewEntity_GST_ItemwiseSaleRegisterDump() { return new GST_ItemwiseSaleRegisterDump(); }

        /// <summary>
        /// Holds no fields, and every method takes the remote client as its first argument, so the
        /// caller chooses which connection each request uses.
        /// </summary>
        static class SaleRegisterEldabexCalls
        {
            /// <summary>The rows cross to the server as one byte[], as in the serialized path.</summary>
            public static bool InsertSaleRegister(GetRemotClassObject remoteClient, List<EntityPChild> rows, out BrasatiaException.BrasatiaException webexception)
            {
                // Converts the list with bll_Util.ObjectToByteArray and delegates to the byte[]
                // overload, so both insert paths reach the same server member and set up the
                // exception the same way.
                return InsertSaleRegister(remoteClient, bll_Util.ObjectToByteArray(rows), out webexception);
            }
            public static bool InsertSaleRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // Assigned before the call so the out parameter is set even if the server leaves
                // the ref argument as it is; if the call throws, nothing here catches it and the
                // throw reaches the caller.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster_ELDABEX(bData, ref webexception);
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_GetCurrentMonthData_ELDABEX(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Calls the server's comparison member and returns its bytes as received; nothing here
            /// turns them back into rows or entities.
            /// </summary>
            public static byte[] GetDataForUpdate(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_GetDataForComparison(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDataForRollBack(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_GetDataForRollBack(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Returns the flag from the server's GSTR1A existence check as is; the four keys pass
            /// through without checks.
            /// </summary>
            public static bool GetGSTR1ARecord(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_CheckIfGSTR1AExists(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDataById(GetRemotClassObject remoteClient, long Id, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_GetDataById(Id, ref webexception);
            }
            /// <summary>
            /// Takes AssesseeId and PremiseId as long, while the month-data methods above take
            /// double; the values are passed on with no conversion here.
            /// </summary>
            public static bool GetPendingActionsFlag(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_IfPendingActionsFound(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Uses the same keys as GetPendingActionsFlag except MonthId, which is a string here
            /// and goes unchanged to the server's Qrty member.
            /// </summary>
            public static bool GetPendingActionsFlagQty(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_IfPendingActionsFoundQrty(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static bool IfActionsTakenin1A(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaleRegisterMaster_DALC_IfActionsTakenin1A(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
