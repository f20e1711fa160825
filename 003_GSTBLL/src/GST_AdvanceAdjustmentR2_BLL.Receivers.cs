/*
 * Gives GST_AdvanceAdjustmentR2_BLL wrappers around the server object for R2 advance adjustments:
 * list reads by period, sale and purchase register reads by party, and insert and update of
 * serialised records. Each server wrapper hands a new BrasatiaException to the server by ref and
 * returns it through out. Two small helpers work on EntityPChild rows in memory only and make no
 * server call.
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
    /// <summary>The server receivers of GST_AdvanceAdjustmentR2_BLL, joined to the server object's members.</summary>
    public partial class GST_AdvanceAdjustmentR2_BLL
    {
        static class GST_AdvanceAdjustmentDetailR2_DALC
        {
            /// <summary>
            /// Returns the very row it was given, with no copy and no change, so callers get back
            /// the same reference.
            /// </summary>
            public static EntityPChild GetGST_AdvanceAdjustmentMasterR2Struct(EntityPChild row) { return row; }
        }
        static class GST_AdvanceAdjustmentR2_DALC
        {
            /// <summary>
            /// Adds child to row.ChildEntityList, so the row must already have that list; the
            /// item's type is not checked.
            /// </summary>
            public static void AddGST_InvoicewiseAdjustmentR2(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
            /// <summary>
            /// Year and month come before the assessee and premise ids, the order the server member
            /// takes.
            /// </summary>
            public static DataSet GetDataAdvance(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustmentR2_DALC_GetDataGST_AdvanceAdjustmentList(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// PartyMasterId is passed after the premise id, as a double like the other ids.
            /// </summary>
            public static DataSet GetDataSaleRegisterR2(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustmentR2_DALC_GetDataSaleRegister(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, ref webexception);
            }
            /// <summary>
            /// Insert and update both take the record as a byte array; building it is left to the
            /// caller.
            /// </summary>
            public static bool InsertAdvanceTaxAdjustmentR2(GetRemotClassObject remoteClient, Byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_advanceadjustmentR2_DALC_Insertgst_advanceadjustment(bData, ref webexception);
            }
            public static DataSet GetDataAdvanceTaxAdjustmentR2(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustmentR2_DALC_GetDataAdvanceTaxAdjustment(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, ref webexception);
            }
            /// <summary>
            /// The adjustment id comes first, before year, month, assessee and premise.
            /// </summary>
            public static DataSet GetDataAdvanceTaxAdjustmentbyIdR2(GetRemotClassObject remoteClient, double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_advanceadjustmentR2_DALC_GetDatagst_advanceadjustmentById(prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
            }
            public static bool UpdateAdvanceTaxAdjustmentR2(GetRemotClassObject remoteClient, Byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustmentR2_DALC_UpdateAdjustment(bData, ref webexception);
            }
            /// <summary>
            /// PartyIdList is a single string forwarded unchanged, and FormType an int; any format
            /// they need is set by the caller and the server.
            /// </summary>
            public static DataSet GetDataPurchaseRegisterByPartyListR2(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustmentR2_DALC_GetDataPurchaseRegisterByPartyList(Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref webexception);
            }
        }
    }
}
