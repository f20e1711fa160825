using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The imported-goods (IMPG) and SEZ purchase data access that GetRemotClassObject.ImpgAndGstr2A.cs and
    /// GetRemotClassObject.Gstr2BAndEinvoice.cs reach as PurchaseIMPG_DALC. Its entries are written by BaseDALC.InsertNew
    /// and UpdateNew (GST_PurchaseIMPG rows) and read back by their key, for a month and for a range of
    /// months; the queries that compare and settle them and the SEZ reads are not part of this source, like
    /// those of GST_PurchaseIMPG2B_DALC, so those reads stop with NotSupportedException.
    /// </summary>
    public partial class PurchaseIMPG_DALC : BaseDALC
    {
        public PurchaseIMPG_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// The IMPG purchase entry of one id: the GST_PurchaseIMPG row (the table the entity rows of
        /// PurchaseIMPG_DALC_InsertPurchageIMPGData are written to) whose key is Id.
        /// </summary>
        public DataSet GetPurchaseImpgByID<T>(long Id, ref T webexception) where T : WebtelException.WebtelException
        {
            return Entries(EntityBaseNew.KeyName + " = @Id", ref webexception, "@Id", Id);
        }

        /// <summary>The month's IMPG purchase entries: the assessee's premise's rows of that financial year and month.</summary>
        public DataSet GetPurchageIMPG<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            return Entries(YearFilter + " and MonthId = @month", ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }

        /// <summary>The month's IMPG SEZ purchase entries.</summary>
        public DataSet GetPurchageIMPGSEZ<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's IMPG SEZ purchase entries");
        }

        /// <summary>
        /// The month's IMPG purchase list; a MonthId of zero or less lists the whole financial year, as the
        /// 2B list (GST_PurchaseIMPG2B_DALC.GetPurchageIMPG_2BList) does.
        /// </summary>
        public DataSet GetPurchageIMPGList<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            if (MonthId > 0)
                return GetPurchageIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return Entries(YearFilter, ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear);
        }

        /// <summary>The month's settled IMPG entries.</summary>
        public DataSet GetSatteledPurchaseIMPG<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's settled IMPG entries");
        }

        /// <summary>The month's settled IMPG SEZ entries.</summary>
        public DataSet GetSatteledPurchaseIMPGSEZ<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's settled IMPG SEZ entries");
        }

        /// <summary>The month's IMPG comparison with the purchase register.</summary>
        public DataSet Get2PurchageDataComp<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's IMPG comparison with the purchase register");
        }

        /// <summary>The month's IMPG SEZ comparison with the purchase register.</summary>
        public DataSet Get2PurchageDataCompSEZ<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's IMPG SEZ comparison with the purchase register");
        }

        /// <summary>
        /// The IMPG purchase entries of a month range of the financial year, which runs from April (4) to March (3):
        /// a range such as 10 to 2 takes October to February. (MonthId + 8) % 12 is a month's place in that year.
        /// </summary>
        public DataSet GetPurchageIMPGAnnually<T>(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref T webexception) where T : WebtelException.WebtelException
        {
            return Entries(YearFilter + " and (MonthId + 8) % 12 between (@from + 8) % 12 and (@to + 8) % 12", ref webexception,
                "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@from", MonthFrom, "@to", MonthTo);
        }

        /// <summary>The year's IMPG annual actions.</summary>
        public DataSet Get2PurchageDataAnnualActions<T>(long AssesseeId, long PremiseId, int Fyear, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the year's IMPG annual actions");
        }

        /// <summary>The IMPG comparison of a month range.</summary>
        public DataSet Get2PurchageDataCompAnnually<T>(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the IMPG comparison of a month range");
        }

        /// <summary>The month's bill-of-entry numbers against the purchase register.</summary>
        public DataSet GetBenum2Purchase<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's bill-of-entry numbers against the purchase register");
        }

        /// <summary>The month's SEZ bill-of-entry numbers against the purchase register.</summary>
        public DataSet GetBenum2PurchaseSEZ<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's SEZ bill-of-entry numbers against the purchase register");
        }

        /// <summary>The month's bill-of-entry numbers against the purchase dump.</summary>
        public DataSet DumpGetbenum2Purchase<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's bill-of-entry numbers against the purchase dump");
        }

        /// <summary>The month's SEZ bill-of-entry numbers against the purchase dump.</summary>
        public DataSet DumpGetbenum2PurchaseSEZ<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the month's SEZ bill-of-entry numbers against the purchase dump");
        }

        /// <summary>The IMPG SEZ purchase entries of a month range.</summary>
        public DataSet GetPurchageIMPGSEZAnnually<T>(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the IMPG SEZ purchase entries of a month range");
        }

        /// <summary>The year's IMPG SEZ annual actions.</summary>
        public DataSet Get2PurchageDataAnnualActionsIMPGSEZ<T>(long AssesseeId, long PremiseId, int Fyear, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the year's IMPG SEZ annual actions");
        }

        /// <summary>The IMPG SEZ comparison of a month range.</summary>
        public DataSet Get2PurchageDataCompAnnuallyIMPGSEZ<T>(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref T webexception) where T : WebtelException.WebtelException
        {
            throw NotPartOfSource("the IMPG SEZ comparison of a month range");
        }

        private const string YearFilter = "AssesseeId = @assessee and PremiseId = @premise and Fyear = @fyear";

        /// <summary>The GST_PurchaseIMPG rows (the table the entity rows are written to) that meet the filter, in the order they were entered.</summary>
        private DataSet Entries<T>(string filter, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            return Support.ParameterisedQuery.Select(mdl_dbname, "SELECT_PURCHAGEREGISTERIMPG",
                "select * from " + new GST_PurchaseIMPG().getTableName() + " where " + filter + " order by " + EntityBaseNew.KeyName, ref webexception, parameters);
        }

        private static NotSupportedException NotPartOfSource(string job)
        {
            return new NotSupportedException("The query for " + job + " is not part of this source.");
        }
    }
}
