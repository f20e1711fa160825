/*
 * Gives GST_Annexure_DALC overloads that take an application object as their first argument, for
 * callers that pass one on every call. Each method except Insert forwards its remaining arguments
 * unchanged to the overload of this instance that lacks that first parameter, and returns its
 * result. The application object passed in is never read, so the work runs on this instance as it
 * was built. Insert bridges the BrasatiaException the caller holds to the WebtelException that
 * InsertNew takes. The last ConvertJsonToBase64 turns a second application object into the
 * database name before forwarding.
 */
using BrasatiaException;
using GSTEntity;
using GSTUtilities;
using GSTUtility;
using PLHelper;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_Annexure_DALC
    {
        /// <summary>
        /// The connection argument is dropped here and in each forwarder below. Overload resolution
        /// picks the method whose remaining parameters match, here the one taking TableId.
        /// </summary>
        public DataSet GetCurrentYearData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int TableId, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentYearData(AssesseeId, PremiseId, Fyear, TableId, objFormType, ref webexception);
        }

        /// <summary>
        /// File and FileName go through untouched; any check on an empty or null array or name
        /// belongs to the InsertData overload without the connection.
        /// </summary>
        public bool InsertData(GSTApplicatationClass connection, List<EntityPChild> Lst, byte[] File, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            return InsertData(Lst, File, FileName, ref webexception);
        }

        public DataSet GetAllTableData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetAllTableData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        /// <summary>
        /// GetPendingJson, GetPendingJsonNew, GetPendingJson_1 and GetPendingJson1 reach separate
        /// base methods. Each forwarder calls only the method with its own name, so choosing the
        /// variant is left to the caller.
        /// </summary>
        public DataSet GetPendingJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJsonNew(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson_1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson1New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson1New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson1_1(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson1_1(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson2(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson2New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson2New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson2_2(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson2_2(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson3(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson3(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson3New(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson3New(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetPendingJson4(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetPendingJson4(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        /// <summary>
        /// As with the pending-JSON reads, GetGSTR9Json and GetGSTR9JsonNew each reach only their
        /// own-named method.
        /// </summary>
        public DataSet GetGSTR9Json(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR9Json(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetGSTR9JsonNew(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR9JsonNew(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetAnnexureData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetAnnexureData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetExpenseWiseReportData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetExpenseWiseReportData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        /// <summary>
        /// objReturnType is the one selector here beyond the form type, and it is passed on
        /// unchanged.
        /// </summary>
        public DataSet GetratewisedataData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetratewisedataData(AssesseeId, PremiseId, Fyear, objFormType, objReturnType, ref webexception);
        }

        /// <summary>
        /// cellindexes goes through as the string the caller built; this layer neither splits nor
        /// checks it.
        /// </summary>
        public DataSet GetAllTableData_AnnualReport(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, string cellindexes, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetAllTableData_AnnualReport(AssesseeId, PremiseId, Fyear, objFormType, cellindexes, ref webexception);
        }

        /// <summary>
        /// Takes no FormType, matching the overload it calls.
        /// </summary>
        public DataSet GetGSTR9OtherReversals(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR9OtherReversals(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetAnnexureAutoData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetAnnexureAutoData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetDataForComposition(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDataForComposition(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        /// <summary>
        /// DbName names the database the JSON is read from; the overload at the end derives it from
        /// an application object.
        /// </summary>
        public bool ConvertJsonToBase64(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, string DbName, ref BrasatiaException.BrasatiaException webexception)
        {
            return ConvertJsonToBase64(AssesseeId, PremiseId, Fyear, DbName, ref webexception);
        }

        /// <summary>
        /// The CurrYear and NextYear reads are two separate methods, and each receives the caller's
        /// Fyear unchanged.
        /// </summary>
        public DataSet GetGSTR1B2BDataCurrYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR1B2BDataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetGSTR1B2BDataNextYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR1B2BDataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetGSTR1CDNRData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR1CDNRData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetGSTR1SummaryData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR1SummaryData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetGSTR2ADataCurrYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR2ADataCurrYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public DataSet GetGSTR2ADataNextYear(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR2ADataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// AuditorId goes only to GetDataFor9CJson; the upload variant below takes none.
        /// </summary>
        public DataSet GetDataFor9CJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, long AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDataFor9CJson(AssesseeId, PremiseId, Fyear, objFormType, AuditorId, ref webexception);
        }

        public DataSet GetDataFor9CUploadJson(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDataFor9CUploadJson(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        public DataSet GetGSTR9CData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetGSTR9CData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }

        /// <summary>Saves the entity list in one transaction (BaseDALC.InsertNew).</summary>
        public bool Insert(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // InsertNew takes a WebtelException by ref, and a ref argument must have exactly the
            // parameter's type. The BrasatiaException is therefore held in a WebtelException
            // variable, and a null caller object becomes a fresh BrasatiaException.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            // Only a BrasatiaException can go back into the caller's variable. Example: the caller
            // passes null, InsertNew leaves the fresh BrasatiaException in e, and the caller
            // receives it. Had InsertNew put a plain WebtelException in e, the cast would give
            // null and the caller's variable would keep what it held before, here null.
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        /// <summary>
        /// The overload without TableId and FormType, told apart from the GetCurrentYearData above
        /// only by its parameter list.
        /// </summary>
        public DataSet GetCurrentYearData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref webexception);
        }
        /// <summary>The database the JSON is read from is the one of the application object handed in (its ToString is the database name).</summary>
        public bool ConvertJsonToBase64(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, GSTApplicatationClass database, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reaches the same string-based ConvertJsonToBase64 as the other public form. A null
            // database throws a NullReferenceException at ToString before any work is done.
            return ConvertJsonToBase64(AssesseeId, PremiseId, Fyear, database.ToString(), ref webexception);
        }
    }
}
