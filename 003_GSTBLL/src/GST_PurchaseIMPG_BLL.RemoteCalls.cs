/*
 * Extension methods on GetRemotClassObject that expose the server's IMPG and SEZ purchase members
 * under the fnGST_ and ReturnWindow names, so callers write remoteClient.fnGST_... as if the
 * client declared them. Each method makes one server call and returns its DataSet or bool
 * unchanged. Where the server member takes a BrasatiaException, the caller's ref goes straight
 * through. Where it takes a WebtelException, a new one is sent and converted by
 * ExceptionCarrier.AsBrasatia into the caller's ref, overwriting its previous value.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_PurchaseIMPG_BLL and GST_PurchaseIMPG2B_BLL call them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// Reaches the same server member as DataGSTR2_Annual.GetAnnualIMPGData, so both paths
        /// return the same annual data.
        /// </summary>
        public static DataSet fnGST_two_GetDataAnnualSummaryforIMPGReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>
        /// The server reports through a WebtelException here, so the caller's ref is overwritten
        /// with the converted result after the call.
        /// </summary>
        public static DataSet GetDataAnnualIMPGSEZReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.Get2PurchageDataAnnualActionsIMPGSEZ(AssesseeId, PremiseId, Fyear, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Monthly comparison data for one month, passed by assessee, premise and fiscal year.
        /// </summary>
        public static DataSet fnGST_GetDataCompIMPGReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_Get2PurchageDataComp(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Despite the einv in its name, this maps to the SEZ comparison member
        /// Get2PurchageDataCompSEZ.
        /// </summary>
        public static DataSet fnGST_einv_GetDataReturnInIMPGSEZReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_Get2PurchageDataCompSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// The annual comparison takes a MonthFrom to MonthTo range, passed through without any
        /// check on order.
        /// </summary>
        public static DataSet fnGST_GetDataCompIMPGAnnuallyReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_Get2PurchageDataCompAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
        /// <summary>
        /// The annual SEZ comparison converts its WebtelException like the other SEZ annual calls.
        /// </summary>
        public static DataSet GetDataCompPurchaseIMPGSEZAnnualReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PurchaseIMPG_DALC_Get2PurchageDataCompAnnuallyIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to the monthly IMPG purchase member, not a comparison.
        /// </summary>
        public static DataSet fnGST_einv_GetDataReturnInIMPGReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetPurchageIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet GetDataPurchaseIMPGSEZReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetPurchageIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// The annual IMPG purchase member, with the month range passed through.
        /// </summary>
        public static DataSet fnGST_einv_GetDataReturnInIMPGAnnuallyReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetPurchageIMPGAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
        /// <summary>
        /// WebtelException converted into the caller's ref after the call.
        /// </summary>
        public static DataSet GetDataPurchaseIMPGSEZAnnualReturnWindow(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PurchaseIMPG_DALC_GetPurchageIMPGSEZAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet fnGST_seven_GetPurchaseImpgList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetPurchageIMPGList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Looks up a single record by its id alone, with no assessee or period.
        /// </summary>
        public static DataSet fnGST_three_GetPurchaseImpGDataById(this GetRemotClassObject remoteClient, long id, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetPurchaseImpgByID(id, ref webexception);
        }
        /// <summary>
        /// Settled IMPG records for one month. The SEZ variant below has the same shape.
        /// </summary>
        public static DataSet fnGST_four_GetSatteledPurchaseIMPG(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetSatteledPurchaseIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet fnGST_four_GetSatteledPurchaseIMPGSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Ids are double here, while the other IMPG calls use long, matching the server member's
        /// parameters.
        /// </summary>
        public static DataSet fnGST_five_GetSettledInvoices2Purchase(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetBenum2Purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet fnGST_five_GetSettledInvoices2PurchaseSEZ(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_GetBenum2PurchaseSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// The dump listing, with a SEZ twin just below.
        /// </summary>
        public static DataSet fnGST_six_GetDumpInvoiceList2purchase(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_DumpGetbenum2Purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        public static DataSet fnGST_six_GetDumpInvoiceList2purchaseSEZ(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>
        /// Inserts from a compressed byte buffer with the caller's BrasatiaException passed
        /// straight through.
        /// </summary>
        public static bool fnGST_six_InsertPurchageIMPGData(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_InsertPurchageIMPGData(bData, ref webexception);
        }
        /// <summary>
        /// Updates through the member named PurchaseIMPG_DALC_UpdatePurchaseRegister, with the same
        /// buffer format as the insert.
        /// </summary>
        public static bool fnGST_seven_UpdatePurchageIMPGData(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            return remoteClient.PurchaseIMPG_DALC_UpdatePurchaseRegister(bData, ref webexception);
        }
        /// <summary>
        /// Despite sharing a verb with fnGST_six_InsertPurchageIMPGData, this reaches the 2B insert
        /// member. It reports through a WebtelException that is converted afterwards.
        /// </summary>
        public static bool fnGST_four_InsertPurchageIMPGData(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PurchaseIMPG_DALC_InsertPurchageIMPG_2BData(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Reaches the 2B update member, converting its WebtelException into the caller's ref.
        /// </summary>
        public static bool fnGST_five_UpdatePurchageIMPGData(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PurchaseIMPG_DALC_UpdatePurchaseIMPG2B_Data(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Lists 2B records from the IMPG2B member. The converted exception overwrites whatever the
        /// caller's ref held.
        /// </summary>
        public static DataSet fnGST_six_GetPurchaseImpg2bList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PurchaseIMPG2B_DALC_GetPurchaseIMPG2bList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
