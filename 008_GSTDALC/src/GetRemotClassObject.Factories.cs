/*
 * Static factories each build a fresh wrapper around a DALC class, bound to the given application
 * object. The nested sealed wrappers add the method names the facade calls, and most of them
 * forward straight to one base-class method. Some base methods take their error as ref
 * WebtelException while the facade holds a BrasatiaException. Carrier bridges that gap by
 * supplying a local of the base type, since a ref argument must match its parameter type exactly.
 * SeriesMaster alone does work of its own, turning a query array into named tables. No state is
 * kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The DALC objects GetRemotClassObject.ReportsAndAnnualAudit.cs builds through factory names (DB_RatewiseReport,
    /// _GST_9AddDetails_DALC, objGST_CertificateB1Master_DALC ...). Each returns the DALC class that
    /// holds the data, extended with the method names the facade calls, joined to that class's own
    /// methods.
    /// </summary>
    public partial class GetRemotClassObject
    {
        /// <summary>
        /// Factory names follow the names the facade calls, not the returned types:
        /// DB_RatewiseReport gives a RatewiseReport over GST_ratewise_DALC, and so on down to
        /// SeriesMaster_DALC. Each call allocates a new object.
        /// </summary>
        public static RatewiseReport DB_RatewiseReport(GSTApplicatationClass app) { return new RatewiseReport(app); }
        public static Gstr7Report DB_GSTR7(GSTApplicatationClass app) { return new Gstr7Report(app); }
        public static Gstr7AmdReport DB_GSTR7AMD(GSTApplicatationClass app) { return new Gstr7AmdReport(app); }
        public static ExceptionsReport DB_ExceptionsReport(GSTApplicatationClass app) { return new ExceptionsReport(app); }
        public static ExpensiveWiseReport DB_ExpensiveWiseReport(GSTApplicatationClass app) { return new ExpensiveWiseReport(app); }
        public static PartyWiseReport DB_PartyWiseReport(GSTApplicatationClass app) { return new PartyWiseReport(app); }
        public static ItcReverseCompute DB_ITCReverseCompute(GSTApplicatationClass app) { return new ItcReverseCompute(app); }
        public static AddDetails9 _GST_9AddDetails_DALC(GSTApplicatationClass app) { return new AddDetails9(app); }
        public static AuditorMaster9C _GSTR9CManual_DALC(GSTApplicatationClass app) { return new AuditorMaster9C(app); }
        public static Hash9C GstrDB_RSTR9CHashDALC(GSTApplicatationClass app) { return new Hash9C(app); }
        public static CertificateB1 objGST_CertificateB1Master_DALC(GSTApplicatationClass app) { return new CertificateB1(app); }
        public static CertificateB2 objGST_CertificateB2Master_DALC(GSTApplicatationClass app) { return new CertificateB2(app); }
        public static FilingDate3B objGST_FilingDate3B_DALC(GSTApplicatationClass app) { return new FilingDate3B(app); }
        /// <summary>
        /// Returns GST_AssignEwaybillUnit_DALC itself rather than one of the wrapper classes below.
        /// </summary>
        public static GST_AssignEwaybillUnit_DALC EW_ASSEW_UNIT_DATA(GSTApplicatationClass app) { return new GST_AssignEwaybillUnit_DALC(app); }
        public static SeriesMaster SeriesMaster_DALC(GSTApplicatationClass app) { return new SeriesMaster(app); }

        /// <summary>The text of a byte[] the client sent (UTF-8).</summary>
        private static string byte2String(byte[] data)
        {
            // A null array gives the empty string rather than an exception. The bytes are read as
            // UTF-8, so { 0x41, 0x42 } gives "AB".
            return data == null ? string.Empty : System.Text.Encoding.UTF8.GetString(data);
        }

        /// <summary>
        /// The implicit conversion in the return shows that BrasatiaException derives from
        /// WebtelException. This is what lets a facade-held BrasatiaException reach base methods
        /// that take ref WebtelException.
        /// </summary>
        private static WebtelException.WebtelException Carrier(BrasatiaException.BrasatiaException error)
        {
            // A non-null e is returned as the same object, so anything the callee logs on it is
            // visible to the caller. A null e is replaced by a new BrasatiaException, so the
            // callee always gets an object. If the callee assigns a new object to its local, the
            // caller's e does not change.
            return error ?? new BrasatiaException.BrasatiaException();
        }

        /// <summary>
        /// Renames four ratewise queries. getRatewiseEntityReport takes no month and calls the base
        /// GetCurrentMonthData with the year alone.
        /// </summary>
        public sealed class RatewiseReport : GST_ratewise_DALC
        {
            public RatewiseReport(GSTApplicatationClass app) : base(app) { }
            public DataSet getRatewiseEntityReport(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref e); }
            public bool deleteRatewise(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return DeleteDataratewise(AssesseeId, PremiseId, Fyear, ref e); }
            public DataSet getRatewiseReport(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetCurrentDataRateWiseReport(AssesseeId, PremiseId, Fyear, ref e); }
            /// <summary>
            /// FormType, Section and POS go to the invoice-wise query in the same order they
            /// arrive.
            /// </summary>
            public DataSet getInvoicewiseEntityReport(long AssesseeId, long PremiseId, int Fyear, int FormType, ReturnModule Section, string POS, ref BrasatiaException.BrasatiaException e) { return GetCurrentDataInvoiceWiseReport(AssesseeId, PremiseId, Fyear, FormType, Section, POS, ref e); }
        }

        public sealed class Gstr7Report : GST_GSTR7_DALC
        {
            public Gstr7Report(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// Both GSTR-7 calls are keyed by year and MonthId: this one returns the period's rows,
            /// the next one the section-wise summary.
            /// </summary>
            public DataSet getDataBasedonYear(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
            public DataSet getDataForSummary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return GetSectionWiseSummaryData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        public sealed class Gstr7AmdReport : GST_GSTR7AMD_DALC
        {
            public Gstr7AmdReport(GSTApplicatationClass app) : base(app) { }
            public DataSet getDataBasedonYear(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        public sealed class ExceptionsReport : GST_ExceptionsReport_DALC
        {
            public ExceptionsReport(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// e is passed straight through, so this base GetCurrentMonthData takes ref
            /// BrasatiaException. The ids arrive as double, not long.
            /// </summary>
            public DataSet DataSearch(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref e); }
        }

        public sealed class ExpensiveWiseReport : GST_ExpensiveWiseReport_DALC
        {
            public ExpensiveWiseReport(GSTApplicatationClass app) : base(app) { }
            public DataSet DataSearch(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref e); }
        }

        public sealed class PartyWiseReport : GST_PartyWiseReport_DALC
        {
            public PartyWiseReport(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// Unlike the two reports above, this base method takes ref WebtelException, so the
            /// call goes through Carrier and the local c.
            /// </summary>
            public DataSet DataSearch(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { WebtelException.WebtelException c = Carrier(e); return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref c); }
        }

        public sealed class ItcReverseCompute : GST_ITCReverseCompute_DALC
        {
            public ItcReverseCompute(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// MonthId narrows the ITC reverse computation to one month of Fyear. The error goes
            /// through Carrier for the same ref-type reason as above.
            /// </summary>
            public DataSet getDataForSelectQueryAssesseePremise(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { WebtelException.WebtelException c = Carrier(e); return GetITCReverseCompute(AssesseeId, PremiseId, Fyear, MonthId, ref c); }
        }

        /// <summary>GSTR-9 additional details: the file upload master and its files.</summary>
        public sealed class AddDetails9 : GST_9AddDetails_DALC
        {
            public AddDetails9(GSTApplicatationClass app) : base(app) { }
            public DataSet getFileUploadMasterData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetData(AssesseeId, PremiseId, Fyear, ref e); }
            /// <summary>
            /// The overload taking ReturnType and ReturnModule narrows the upload master by section
            /// through GetDataBySection. The shorter overload above calls GetData.
            /// </summary>
            public DataSet getFileUploadMasterData(long AssesseeId, long PremiseId, int Fyear, ReturnType objReturnType, ReturnModule objReturnModule, ref BrasatiaException.BrasatiaException e) { return GetDataBySection(AssesseeId, PremiseId, Fyear, objReturnType, objReturnModule, ref e); }
            /// <summary>
            /// The facade's lower-case names forward the path and bytes unchanged to the base
            /// WriteFile and ReadFile.
            /// </summary>
            public bool writeFile(string FilePath, byte[] FileContent, ref BrasatiaException.BrasatiaException e) { return WriteFile(FilePath, FileContent, ref e); }
            public byte[] readFile(string FilePath, ref BrasatiaException.BrasatiaException e) { return ReadFile(FilePath, ref e); }
        }

        /// <summary>GSTR-9C auditors (GST_AuditorMaster_DALC).</summary>
        public sealed class AuditorMaster9C : GST_AuditorMaster_DALC
        {
            public AuditorMaster9C(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// The auditor list takes no taxpayer filter. Both auditor calls need Carrier because
            /// their base methods take ref WebtelException.
            /// </summary>
            public DataSet getAdditorMasterData(ref BrasatiaException.BrasatiaException e) { WebtelException.WebtelException c = Carrier(e); return GetData(ref c); }
            public DataSet getPremiseAdditorMasterData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException e) { WebtelException.WebtelException c = Carrier(e); return GetPremiseAuditorData(AssesseeId, PremiseId, Fyear, objFormType, ref c); }
        }

        public sealed class Hash9C : GST_9CHash_DALC
        {
            public Hash9C(GSTApplicatationClass app) : base(app) { }
            public DataSet getdate9cdata(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetData(AssesseeId, PremiseId, Fyear, ref e); }
        }

        public sealed class CertificateB1 : GST_CertificateB1Master_DALC
        {
            public CertificateB1(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// Certificate data is looked up by premise, FYear and AuditorId. The address call
            /// below needs only the two ids.
            /// </summary>
            public DataSet getPremisecertificateMasterG9C(double AssesseeId, double PremiseId, int FYear, long AuditorId, ref BrasatiaException.BrasatiaException e) { return GetData(AssesseeId, PremiseId, FYear, AuditorId, ref e); }
            public DataSet getPremiseAddressG1BG(double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException e) { return GetAddress(AssesseeId, PremiseId, ref e); }
        }

        public sealed class CertificateB2 : GST_CertificateB2Master_DALC
        {
            public CertificateB2(GSTApplicatationClass app) : base(app) { }
            public DataSet getPremisecertificateMasterG2BG(double AssesseeId, double PremiseId, int FYear, long AuditorId, ref BrasatiaException.BrasatiaException e) { return GetData(AssesseeId, PremiseId, FYear, AuditorId, ref e); }
            public DataSet getPremiseAddressG2BG(double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException e) { return GetAddress(AssesseeId, PremiseId, ref e); }
        }

        public sealed class FilingDate3B : GST_Filingdate3B_DALC
        {
            public FilingDate3B(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// Year-wide filing-date data comes from GetCurrentYearData. getDataBasedonYear below
            /// adds MonthId and uses GetCurrentMonthData.
            /// </summary>
            public DataSet getDataBasedon3BFilingDateCurrentYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException e) { return GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref e); }
            public DataSet getDataBasedonYear(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException e) { return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e); }
        }

        public sealed class SeriesMaster : GST_SeriesMaster_DALC
        {
            public SeriesMaster(GSTApplicatationClass app) : base(app) { }
            /// <summary>
            /// The facade takes Id before Fyear, but ExecuteParameterizedQuery receives Fyear
            /// before Id. Keep that order when changing either signature.
            /// </summary>
            public bool DeleteAllSeriesMaster(long AssesseeId, long PremiseId, int Id, int Fyear, ref BrasatiaException.BrasatiaException e) { return ExecuteParameterizedQuery(AssesseeId, PremiseId, Fyear, Id, ref e); }
            /// <summary>
            /// Same name, but this overload deletes by a list of item ids held in an ArrayList.
            /// </summary>
            public bool DeleteAllSeriesMaster(long AssesseeId, long PremiseId, int Fyear, System.Collections.ArrayList ItemIds, ref BrasatiaException.BrasatiaException e) { return ExecuteQueryWithIdList(AssesseeId, PremiseId, Fyear, ItemIds, ref e); }

            /// <summary>Runs the given queries; their results come back as Table0, Table1, ...</summary>
            public DataSet GetSeriesMasterData(string[] queries, ref BrasatiaException.BrasatiaException e)
            {
                // Each key comes from the query's index, so a query's place in the array decides
                // its table name. An empty array yields an empty dictionary, and a null array
                // throws NullReferenceException when Length is read.
                Dictionary<string, string> named = new Dictionary<string, string>();
                for (int i = 0; i < queries.Length; i++)
                    named["Table" + i] = queries[i];
                // GetDataSet takes ref WebtelException, hence the local built by Carrier.
                WebtelException.WebtelException c = Carrier(e);
                return GetDataSet(named, ref c);
            }
        }
    }
}
