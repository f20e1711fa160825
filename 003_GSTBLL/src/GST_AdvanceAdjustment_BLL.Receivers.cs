/*
 * Gives GST_AdvanceAdjustment_BLL wrappers around the server object for advance adjustments. They
 * read lists, sale registers, adjustments by id or by advance id, and advance tax sales, and they
 * also insert, update, delete and check whether a document is adjusted. Wrappers whose server
 * member takes a WebtelException by ref start from a new WebtelException and convert the result
 * with ExceptionCarrier.AsBrasatia for the out parameter; the rest hand a new BrasatiaException
 * straight through. Two helper classes repeat the R2 row helpers, returning a row as is or adding
 * a child to its ChildEntityList.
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
    /// <summary>The server receivers of GST_AdvanceAdjustment_BLL, joined to the server object's members.</summary>
    public partial class GST_AdvanceAdjustment_BLL
    {
        /// <summary>
        /// Same names as the nested helpers in GST_AdvanceAdjustmentR2_BLL, but these are separate
        /// types nested in this class, so each can change alone.
        /// </summary>
        static class GST_AdvanceAdjustmentDetailR2_DALC
        {
            public static EntityPChild GetGST_AdvanceAdjustmentMasterR2Struct(EntityPChild row) { return row; }
        }
        static class GST_AdvanceAdjustmentR2_DALC
        {
            /// <summary>
            /// A null ChildEntityList on the row would make this throw, so the row must have it set
            /// before children are added.
            /// </summary>
            public static void AddGST_InvoicewiseAdjustmentR2(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
        }
        static class GST_AdvanceAdjustment_DALC
        {
            public static DataSet GetDataAdvance(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                // Unlike the carriers in the purchase-register dump wrappers, this one starts as a
                // plain WebtelException. AsBrasatia must therefore produce a BrasatiaException
                // even when the server leaves e untouched.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_AdvanceAdjustment_DALC_GetDataGST_AdvanceAdjustmentList(Fyear, MonthId, Assesseeid, PremiseId, ref e);
                // The out parameter is set only after the server call returns; if the call throws,
                // the exception propagates and no out value reaches the caller.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// FormType is added after PartyMasterId, which the R2 sale register read does not
            /// take.
            /// </summary>
            public static DataSet GetDataSaleRegister(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_AdvanceAdjustment_DALC_GetDataSaleRegister(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Same as GetDataSaleRegister, but with a PartyIdList string in place of one
            /// PartyMasterId.
            /// </summary>
            public static DataSet GetDataSaleRegisterByPartyList(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_AdvanceAdjustment_DALC_GetDataSaleRegisterByPartyList(Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool InsertAdvanceTaxAdjustment(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.gst_advanceadjustment_DALC_Insertgst_advanceadjustment(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Here the server member takes a BrasatiaException by ref, so no carrier or AsBrasatia
            /// step is needed.
            /// </summary>
            public static DataSet GetDataAdvanceTaxAdjustment(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustment_DALC_GetDataAdvanceTaxAdjustment(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref webexception);
            }
            public static DataSet GetDataAdvanceTaxAdjustmentbyId(GetRemotClassObject remoteClient, double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.gst_advanceadjustment_DALC_GetDatagst_advanceadjustmentById(prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Only the adjustment id is sent; the server's bool is returned unchanged.
            /// </summary>
            public static bool DeleteAdjustmentsById(GetRemotClassObject remoteClient, Int64 AdjustId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustment_DALC_DeletebyId(AdjustId, ref webexception);
            }
            public static bool UpdateAdvanceAdjustmentRegister(GetRemotClassObject remoteClient, Byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_advanceadjustment_DALC_Update(bData, ref webexception);
            }
            /// <summary>
            /// AdvanceId is last, after FormType, and is a double like the other ids.
            /// </summary>
            public static DataSet GetDataAdjustmentbyAdvanceId(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, double AdvanceId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_AdvanceAdjustment_DALC_GetDataAdjustmentByAdvanceId(Fyear, MonthId, Assesseeid, PremiseId, FormType, AdvanceId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Returns the server's DataSet rather than a bool, so the caller has to inspect it to
            /// know the answer.
            /// </summary>
            public static DataSet IsDocumentAdjusted(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, string DocumentNo, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_advanceadjustment_DALC_IsDocumentAdjusted(Assesseeid, PremiseId, DocumentNo, ref webexception);
            }
            /// <summary>
            /// masterType is forwarded as an int after the month; the ids here are Int64 rather
            /// than double.
            /// </summary>
            public static DataSet GetAdvanceTaxSale(GetRemotClassObject remoteClient, Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, int masterType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AdvanceAdjustment_DALC_GetAdvanceTaxSaleProc(Assesseeid, PremiseId, Fyear, MonthId, masterType, ref webexception);
            }
        }
    }
}
