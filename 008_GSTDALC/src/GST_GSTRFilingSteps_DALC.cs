/*
 * Reads and cleans up rows of TblGSTRFilingSteps, which are keyed by assessee, premise, financial
 * year, month, return type and return version. Each method fills a key/value dictionary from
 * GetSetDictionary and passes it, together with this DALC, to ObjBaseModule.GetData. The
 * dictionary holds a where clause under "chrWhereCondition" and, for some methods, a full
 * statement under "strSqlOrStoreProcedure" or a DML kind under "intKey". Filter values are joined
 * into the SQL text as literals. The two dictionary fields are reassigned on every call, so an
 * instance keeps only its latest call's dictionary. Exceptions inside the try blocks are logged
 * and not rethrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BrasatiaException;
using System.Data;
using GSTEntity;
using GSTUtility;
namespace GSTDALC
{
    /// <summary>
    /// Manage Access on Data for Class GST_GSTRFilingSteps_DALC
    /// </summary>
    public partial class GST_GSTRFilingSteps_DALC : BaseDALC
    {
        /// <summary>
        /// This is variable is dictionary and its purpose is to store the Field names and values of the columns of the table GST_GSTRFilingSteps
        /// </summary>
        Dictionary<string, string> ObjDictGST_GSTRFilingSteps;
        /// <summary>
        /// This is variable is dictionary and its purpose is to store the where codition
        /// </summary>
        Dictionary<string, string> ObjDictWherecondition;

        #region Class Constructor
        /// <summary>
        /// Constructor to initilize the base class object to access base methods and properties.
        /// </summary>
        public GST_GSTRFilingSteps_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        #endregion

        /// <summary>
        /// Passes only the where clause lnktranmonthid &gt;= 0, which excludes rows with a negative
        /// month id; no full statement is added, so GetData builds the query text itself.
        /// </summary>
        public DataSet GetDataGST_GSTRFilingStepsList(ref BrasatiaException.BrasatiaException webexception)
        {
            // The DataSet is created before the try so that, if GetData throws, the caller still
            // gets a non-null DataSet that has no tables.
            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            // The field is reassigned before Add because Dictionary.Add throws ArgumentException
            // on a key that is already present, such as a chrWhereCondition left over from an
            // earlier call.
            ObjDictGST_GSTRFilingSteps = GetSetDictionary();
            try
            {
                ObjDictGST_GSTRFilingSteps.Add("chrWhereCondition", "TblGSTRFilingSteps.lnktranmonthid >= 0");
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictGST_GSTRFilingSteps, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                // The first call records a short trace marker and the second records the exception
                // details from SUtils.GetErrorInfo; the method then falls through and returns
                // whatever DataSet is held at that point.
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }
        /// <summary>
        /// The parameter is compared with lnktranmonthid rather than a primary key, so every row
        /// for that month id is returned; for example, 4 produces
        /// "TblGSTRFilingSteps.lnktranmonthid = 4".
        /// </summary>
        public DataSet GetDataGST_GSTRFilingStepsById(long prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                // The long is written out with ToString, so a negative value yields a clause such
                // as "= -1", which matches no row whose month id is zero or positive.
                ObjDictWherecondition.Add("chrWhereCondition", "TblGSTRFilingSteps.lnktranmonthid = " + prmId.ToString());
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }

        /// <summary>
        /// Selects the undeleted steps for one assessee, premise, year, month and return type.
        /// Because of the inner join with TblTranMonth, a step whose month id has no TblTranMonth
        /// row is left out.
        /// </summary>
        public DataSet GetGST_GSTFillingStep(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                // A null return type becomes empty, and each single quote is doubled so that the
                // value stays inside the quoted literal; for example, A'B becomes A''B.
                string returnTypeValue = (ReturnType ?? string.Empty).Replace("'", "''");

                string Sql = @"select  TblGSTRFilingSteps.prmid,lnkassesseeid,lnkpremiseid,intfinancialyear,lnktranmonthid,varreturntype,datefilingstart,dateafilling,varip,lnkuserdetailsid,strothers,bitIsDeleted,strviewmode,statusid,collectionid,returnversion from TblGSTRFilingSteps inner join TblTranMonth on TblGSTRFilingSteps.lnktranmonthid = TblTranMonth.prmid 
                             where TblGSTRFilingSteps.lnkassesseeid =" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid=" + MonthId + @" 
                                                                      and TblGSTRFilingSteps.varreturntype='" + returnTypeValue + @"' 
                                                                      and TblGSTRFilingSteps.bitIsDeleted=0";

                // This where clause repeats the full statement's filters, including bitIsDeleted =
                // 0. GetData receives both and determines how each one is used.
                ObjDictWherecondition.Add("chrWhereCondition", @"TblGSTRFilingSteps.lnkassesseeid=" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid=" + MonthId + @" 
                                                                      and TblGSTRFilingSteps.varreturntype='" + returnTypeValue + @"' 
                                                                      and TblGSTRFilingSteps.bitIsDeleted=0");

                // The full statement goes under its own key next to the where clause. Adding it
                // twice in one call would throw, which is one reason the dictionary is reassigned
                // at the start of every call.
                ObjDictWherecondition.Add("strSqlOrStoreProcedure", Sql);
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }

        /// <summary>
        /// Returns the steps for one assessee, premise, year and month, but only if that year and
        /// month also appear in gst_gstreturnfilling for the same assessee, premise and year, with
        /// an accepted lnkstatusid and bitisdeleted = 0.
        /// </summary>
        public DataSet GetGST_GSTFillingStepall(long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                // The only difference between the two branches is which lnkstatusid values count:
                // years at or above the threshold accept status 1 alone, while earlier years
                // accept 1 or 2.
                if(Fyear >= 2017)
                {
                    // Both sides of the IN compare the year concatenated with the month padded by
                    // LPAD to two digits; for year Y and month 3, each side yields Y03. The outer
                    // side uses lnktranmonthid and the inner side uses intmonth, so a row is kept
                    // only when those numbers are equal.
                    ObjDictWherecondition.Add("chrWhereCondition", @"TblGSTRFilingSteps.lnkassesseeid=" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid=" + MonthId + @"
                                                                      and TblGSTRFilingSteps.intfinancialyear || LPAD(tblgstrfilingsteps.lnktranmonthid,2,'0') in (select distinct intfinancialyear || LPAD(intmonth,2,'0') from gst_gstreturnfilling
                                                                      where lnkassesseeid = " + AsseesseID + @"
                                                                      and lnkpremiseid = " + PremiseID + @"
                                                                      and intfinancialyear = " + Fyear + @"
                                                                      and lnkstatusid = 1 and bitisdeleted = 0)");
                }
                else
                {
                    // This is the same clause as the other branch except for lnkstatusid in (1,2),
                    // so any change to the filter must be made in both branches.
                    ObjDictWherecondition.Add("chrWhereCondition", @"TblGSTRFilingSteps.lnkassesseeid=" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid=" + MonthId + @"
                                                                      and TblGSTRFilingSteps.intfinancialyear || LPAD(tblgstrfilingsteps.lnktranmonthid,2,'0') in (select distinct intfinancialyear || LPAD(intmonth,2,'0') from gst_gstreturnfilling
                                                                      where lnkassesseeid = " + AsseesseID + @"
                                                                      and lnkpremiseid = " + PremiseID + @"
                                                                      and intfinancialyear = " + Fyear + @"
                                                                      and lnkstatusid in (1,2) and bitisdeleted = 0)");
                }

                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }

        /// <summary>
        /// Quarterly variant. Its full statement takes every month id whose
        /// TblTranMonth.qrtmonthcode equals monthidQuterly and has no bitIsDeleted filter. Its
        /// where clause instead fixes lnktranmonthid to MonthId and requires bitIsDeleted = 0.
        /// </summary>
        public DataSet GetGST_GSTFillingStepallQtrly(long AsseesseID, long PremiseID, int MonthId, int Fyear,int monthidQuterly,  ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                // monthidQuterly is compared with qrtmonthcode in the subquery, so every month
                // sharing that code falls within the selection; for example, code 2 covers all
                // month ids that carry code 2.
                string Sql = @"select  TblGSTRFilingSteps.prmid,lnkassesseeid,lnkpremiseid,intFinancialYear,lnkTranMonthId,varReturnType,dateFilingStart,dateAFilling,varIp,lnkUserDetailsId,strOthers,bitIsDeleted,strViewMode,statusid,collectionid,returnversion from TblGSTRFilingSteps inner join TblTranMonth on TblGSTRFilingSteps.lnktranmonthid = TblTranMonth.prmid 
                             where TblGSTRFilingSteps.lnkassesseeid =" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid in (select prmid from tbltranmonth where qrtmonthcode = " + monthidQuterly + @")";

                ObjDictWherecondition.Add("chrWhereCondition", @"TblGSTRFilingSteps.lnkassesseeid=" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.lnktranmonthid=" + MonthId + @" 
                                                                      and TblGSTRFilingSteps.bitIsDeleted=0");

                ObjDictWherecondition.Add("strSqlOrStoreProcedure", Sql);
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }
        /// <summary>
        /// Returns every step row for one financial year across all assessees, premises, months and
        /// return types. MonthId is accepted but does not appear in the query text.
        /// </summary>
        public DataSet GetGST_GSTFillingStepallALL(int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                string Sql = @"select  TblGSTRFilingSteps.prmid,lnkassesseeid,lnkpremiseid,intFinancialYear,lnkTranMonthId,varReturnType,dateFilingStart,dateAFilling,varIp,lnkUserDetailsId,strOthers,bitIsDeleted,strViewMode,statusid,collectionid,returnversion from TblGSTRFilingSteps inner join TblTranMonth on TblGSTRFilingSteps.lnktranmonthid = TblTranMonth.prmid 
                             where TblGSTRFilingSteps.intfinancialyear=" + Fyear + @" 
                                                                     ";

                ObjDictWherecondition.Add("strSqlOrStoreProcedure", Sql);
                // The where-clause key is added with a null value, which a
                // Dictionary<string,string> permits, so the key is present but holds no text.
                ObjDictWherecondition.Add("chrWhereCondition", null);
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }

        /// <summary>
        /// Yearly lookup for one assessee, premise and year, restricted to return type GSTR4. Only
        /// a full statement is passed: there is no chrWhereCondition key and no bitIsDeleted
        /// filter.
        /// </summary>
        public DataSet GetGST_GSTFillingStepYearly(long AsseesseID, long PremiseID, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                string Sql = @"select  TblGSTRFilingSteps.prmid,lnkassesseeid,lnkpremiseid,intFinancialYear,lnkTranMonthId,varReturnType,dateFilingStart,dateAFilling,varIp,lnkUserDetailsId,strOthers,bitIsDeleted,strViewMode,statusid,collectionid,returnversion from TblGSTRFilingSteps inner join TblTranMonth on TblGSTRFilingSteps.lnktranmonthid = TblTranMonth.prmid 
                             where TblGSTRFilingSteps.lnkassesseeid =" + AsseesseID + @"
                                                                      and TblGSTRFilingSteps.lnkpremiseid=" + PremiseID + @" 
                                                                      and TblGSTRFilingSteps.intFinancialYear=" + Fyear + @" 
                                                                      and TblGSTRFilingSteps.varReturnType in ('GSTR4')";

                ObjDictWherecondition.Add("strSqlOrStoreProcedure", Sql);
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }

        /// <summary>
        /// Sends a delete request that keeps one row from each group of rows sharing assessee,
        /// premise, year, month, return type and version. It returns true only when the reply's
        /// first cell contains "Rows deleted".
        /// </summary>
        public bool DeleteWrongReturnFilingstaus(ref BrasatiaException.BrasatiaException  webexception)
        {
            bool flg = false;
            DataSet GST_ReturnFilingStatusDataSet = new DataSet();
            ObjDictGST_GSTRFilingSteps = GetSetDictionary();
            try
            {

                // intKey carries the numeric DMLType.Delete value as text, which marks this
                // request as a delete using the where clause below rather than a select.
                ObjDictGST_GSTRFilingSteps.Add("intKey", ((int)DMLType.Delete).ToString());
                // The date test is that the start and filing dates differ or the filing date is
                // before 2017-07-01. A group in which no row passes keeps its lowest prmId.
                ObjDictGST_GSTRFilingSteps.Add("chrWhereCondition", "prmId in (select distinct (prmId) FROM tblgstrfilingsteps where prmId not in (Select coalesce(min (case when (datefilingstart != dateafilling or dateafilling < '2017-07-01') then prmId end), min (prmId)) From tblgstrfilingsteps Group By lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, returnversion order by lnktranmonthid))");
                
                // Example: if a group has prmIds 5, 7 and 9 and only 7 and 9 pass the date test,
                // the minimum among passing rows is 7, so rows 5 and 9 are deleted. If none of
                // them pass, the coalesce falls back to 5, and 7 and 9 are deleted.
                GST_ReturnFilingStatusDataSet = this.ObjBaseModule.GetData(this, ObjDictGST_GSTRFilingSteps, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");

                // A null result, a result with no tables or a first table with no rows each leave
                // flg false, and so does an exception caught below.
                if (GST_ReturnFilingStatusDataSet != null)
                {
                    if (GST_ReturnFilingStatusDataSet.Tables.Count > 0)
                    {
                        if (GST_ReturnFilingStatusDataSet.Tables[0].Rows.Count > 0)
                        {
                            // Success is detected by text: the first column of the first row must
                            // contain "Rows deleted", so any other message gives false even if
                            // rows were removed.
                            if (GST_ReturnFilingStatusDataSet.Tables[0].Rows[0][0].ToString().Contains("Rows deleted"))
                            {
                                flg = true;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return flg;
        }

        /// <summary>
        /// Runs a complete DELETE statement that is passed under the chrWhereCondition key, with
        /// intKey set to DMLType.Data_Select. flg is never changed, so the method returns false
        /// whatever the outcome.
        /// </summary>
        public bool DeleteWrongReturnFilingstaus2(ref BrasatiaException.BrasatiaException webexception)
        {
            bool flg = false;
            DataSet GST_ReturnFilingStatusDataSet = new DataSet();
            ObjDictGST_GSTRFilingSteps = GetSetDictionary();
            try
            {

                ObjDictGST_GSTRFilingSteps.Add("intKey", ((int)DMLType.Data_Select).ToString());

                // Only rows in groups of more than one row (same six columns as the other delete)
                // are candidates; they are found by natural-joining the grouped counts back to the
                // table on the shared column names. In each such group, the lowest prmId passing
                // the date test survives. A duplicated group in which no row passes has no
                // survivor, so rows 5 and 7 with neither passing are both deleted.
                ObjDictGST_GSTRFilingSteps.Add("chrWhereCondition", @"delete from tblgstrfilingsteps
where (prmid in (select distinct prmid FROM ( select  lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, returnversion, count (*) from tblgstrfilingsteps
group by lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, returnversion
having count (*) >1) a
natural join tblgstrfilingsteps)
 and prmId not in (Select min (prmId) From tblgstrfilingsteps
 where (datefilingstart != dateafilling or dateafilling < '2017-07-01')
 Group By lnkassesseeid, lnkpremiseid, intfinancialyear, lnktranmonthid, varreturntype, returnversion))");

                GST_ReturnFilingStatusDataSet = this.ObjBaseModule.GetData(this, ObjDictGST_GSTRFilingSteps, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return flg;
        }

        /// <summary>
        /// Returns steps for one assessee and premise across several financial years given as
        /// comma-separated text. The timestamps are cast to date and DISTINCT drops identical
        /// result rows. There is no join and no bitIsDeleted filter.
        /// </summary>
        public DataSet GetGST_GSTFillingLastFive(long AsseesseID, long PremiseID, string Fyear,  ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet GST_GSTRFilingStepsDataSet = new DataSet();
            ObjDictWherecondition = GetSetDictionary();
            try
            {
                // Only digits and commas are kept before the text goes into the IN list; for
                // example, "12, 34x" becomes "12,34", and null becomes an empty string.
                string financialYears = new string((Fyear ?? string.Empty).Where(c => char.IsDigit(c) || c == ',').ToArray());

                string Sql = @"select distinct TblGSTRFilingSteps.prmid,lnkassesseeid,lnkpremiseid,intFinancialYear,lnkTranMonthId, varReturnType, dateFilingStart::date, dateAFilling :: date, varIp,
                             lnkUserDetailsId,strOthers,bitIsDeleted,strViewMode,statusid, collectionid, returnversion 
                            from TblGSTRFilingSteps
                        where TblGSTRFilingSteps.lnkassesseeid = " + AsseesseID + @"
                       and TblGSTRFilingSteps.lnkpremiseid = " + PremiseID + @" 
                        and TblGSTRFilingSteps.intFinancialYear in (" + financialYears + @")";

                ObjDictWherecondition.Add("strSqlOrStoreProcedure", Sql);
                GST_GSTRFilingStepsDataSet = this.ObjBaseModule.GetData(this, ObjDictWherecondition, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_GSTRFilingStepsDataSet;
        }
    }
}
