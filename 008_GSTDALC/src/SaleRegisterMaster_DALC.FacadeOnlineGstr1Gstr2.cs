/*
 * Static pass-through methods that take a SaleRegisterMaster_DALC instance as their first
 * argument, hand the remaining arguments to a method on that instance, and return its result
 * unchanged. Three of them (GetInvoiceB2BZeroRated, GSTR1GetInvoiceList,
 * GSTR1GetInvoiceListByInvoiceNo) go through Support.FacadeErrorBridge.Run, giving it a lambda
 * that takes a WebtelException by reference along with the caller's BrasatiaException. The rest
 * pass the BrasatiaException reference straight to the instance method. Nothing is stored here, so
 * each call depends only on the dalc passed in, and the direct wrappers throw
 * NullReferenceException when that dalc is null.
 */
using System.Collections;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The sale-register calls of GetRemotClassObject.OnlineGstr1Gstr2.cs, made as SaleRegisterMaster_DALC.X(register, ...)
    /// on the register that RemoteMobileClass.GetGSTApplication gives, joined to the register's own methods
    /// (GSTR1GetInvoiceList = GetInvoicelist, GetUploaded = GetUploadedData ...).
    /// </summary>
    public partial class SaleRegisterMaster_DALC
    {
        /// <summary>
        /// Identifiers are long here, as in most wrappers below, while the GSTR1GetInvoiceList
        /// family and the yearly and monthly list wrappers take double; each value reaches the
        /// instance method with the type it arrived with.
        /// </summary>
        public static DataSet GetInvoiceB2BZeroRated(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The instance method receives the lambda's own ref parameter e, not webexception; how
            // e relates to webexception is decided inside FacadeErrorBridge.Run.
            return Support.FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetDALC_GetInvoiceB2BZeroRated(AssesseeId, PremiseId, Fyear, MonthId, ref e), ref webexception);
        }

        public static DataSet GSTR1GetInvoiceList(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The target is GetInvoicelist, named with a lower-case l, and it is called through
            // the same Run bridge as the zero-rated query.
            return Support.FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref e), ref webexception);
        }

        /// <summary>
        /// The optional _IsParty defaults to 0 and is handed on as received, so omitting it and
        /// passing 0 give the same call.
        /// </summary>
        public static DataSet GSTR1GetInvoiceListCons(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int _IsParty = 0)
        {
            // Unlike the bridged wrappers, this hands the BrasatiaException reference directly to
            // GetInvoicelistCons.
            return dalc.GetInvoicelistCons(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, _IsParty);
        }

        public static DataSet GetModifiedInvoiceById(SaleRegisterMaster_DALC dalc, long InvoiceID, string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            // The instance overload is chosen because this call has no leading dalc argument;
            // adding one would make the static method call itself.
            return dalc.GetModifiedInvoiceById(InvoiceID, Type, ref webexception);
        }

        public static bool DeleteSaleByInvoiceId(SaleRegisterMaster_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The bool that DeleteSaleByInvoiceId returns comes back as is, with no extra check.
            return dalc.DeleteSaleByInvoiceId(InvoiceId, ref webexception);
        }

        public static DataSet GetInvoicelistForCompare(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// The yearly list takes no month argument, only the assessee, premise and financial year.
        /// </summary>
        public static DataSet GetInvoicelistYearly(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistYearly(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public static DataSet GetInvoicelistmonthly(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistmonthly(AssesseeId, PremiseId, Fyear, monthid, ref webexception);
        }

        /// <summary>
        /// ProcName, FormType, TableName and the ArrayList of invoice ids are forwarded untouched,
        /// and dictionary keeps its default null unless a LogTransaction is supplied.
        /// </summary>
        public static bool DeleteInvoice(SaleRegisterMaster_DALC dalc, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, string TableName, ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            return dalc.DeleteInvoice(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, TableName, ref webexception, dictionary);
        }

        public static DataSet GSTR1GetInvoiceListByInvoiceNo(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
        {
            // InvoiceNo is passed through as given, inside the same Run bridge used for the other
            // two bridged queries.
            return Support.FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetInvoicelistByInvoiceNo(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref e), ref webexception);
        }

        public static DataSet GetGSTR1DataELDABEX(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetGSTR1DataELDABEX(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public static DataSet GetGSTR1EData(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetGSTR1EData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// The AL list is forwarded as the same ArrayList reference, so any change the instance
        /// method makes to it is visible to the caller.
        /// </summary>
        public static DataSet GetDataSet(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
        }

        public static DataSet GetDownloadedB2BmonthList(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDownloadedB2BmonthList(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public static bool ExecuteNonQuery(SaleRegisterMaster_DALC dalc, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            // This resolves to the instance ExecuteNonQuery(AL, ref ...) overload because the dalc
            // argument is not repeated.
            return dalc.ExecuteNonQuery(AL, ref webexception);
        }

        public static DataSet IsInvoiceIdUtilized(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.IsInvoiceIdUtilized(AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
        }

        /// <summary>
        /// InvoiceNo is the only value beyond the period keys, and the instance method's bool
        /// answer is returned directly.
        /// </summary>
        public static bool IsInumAlreadyExistAmmended(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.IsInumAlreadyExistAmmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref webexception);
        }

        public static DataSet GetUploaded(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetUploadedData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public static DataSet GetDataForAmmend(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataForAmmend(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        public static DataSet GetAmmendedListYearly(SaleRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetAmmendedListYearly(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public static DataSet GSTR1GetInvoiceListConsAmended(SaleRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistConsAmended(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>
        /// Besides LstInvoiceId, the amended delete also forwards LstOrgInvoiceId, with both lists
        /// passed in that order.
        /// </summary>
        public static bool DeleteInvoiceAmended(SaleRegisterMaster_DALC dalc, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ArrayList LstOrgInvoiceId, string TableName, ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            return dalc.DeleteInvoiceAmended(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, LstOrgInvoiceId, TableName, ref webexception, dictionary);
        }
    }
}
