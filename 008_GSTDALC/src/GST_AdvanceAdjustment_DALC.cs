/*
 * Reads and deletes GST advance-adjustment data by handing query names and parameter text to
 * DatabaseHandler and returning the DataSet or success flag it produces. Most methods fill a
 * dictionary with two entries. The CommonConstants.Query entry holds one or more query constants
 * joined with ';'. The CommonConstants.Parameter entry holds '@Name=value' pairs joined with '&'.
 * The dictionary goes with this instance to DatabaseHandler.ExecuteDataset, while
 * GetAdvanceTaxSaleProc instead passes typed MySqlParameter values to a stored procedure. The
 * parameter dictionaries are instance fields that each call replaces, and each data method catches
 * its exceptions, logs them through WebtelError and returns its default result instead of
 * rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using G = GSTUtility;
using GSTUtility;
using WebtelException;
using System.Data;
using GST_EntityClass;
using GST_DALC;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class GST_AdvanceAdjustment_DALC : BaseDALC
    {
        /// <summary>
        /// Passes the application object straight to BaseDALC; nothing else is set up here.
        /// </summary>
        public GST_AdvanceAdjustment_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Parameter dictionary for GetDataGST_AdvanceAdjustmentList, replaced with a new instance
        /// on every call.
        /// </summary>
        private Dictionary<string, string> _listParam;
        /// <summary>
        /// Parameter dictionary for GetDatagst_advanceadjustmentById, likewise replaced on every
        /// call.
        /// </summary>
        private Dictionary<string, string> _byIdParam;
        /// <summary>
        /// Shared by the sale-register, tax-adjustment, adjustment-by-advance and document-check
        /// methods, so its contents always reflect the most recent of those calls.
        /// </summary>
        private Dictionary<string, string> _param;

        public DataSet GetDataGST_AdvanceAdjustmentList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _listParam = new Dictionary<string, string>();
            try
            {
                _listParam = new Dictionary<string, string>();
                _listParam.Add(G.CommonConstants.Query, G.Queries.GST_AdvanceAdjustment_List_Get);
                _listParam.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FYear=" + Fyear, "@MonthId=" + MonthId));
                // The DataSet from the handler replaces the empty one created above; webexception
                // is passed on by reference unchanged.
                ds = DatabaseHandler.ExecuteDataset(this, _listParam, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                // On failure the error is only logged, and the caller receives the empty DataSet
                // created at the start.
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }

        public DataSet GetDatagst_advanceadjustmentById(double Id, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _byIdParam = new Dictionary<string, string>();
            try
            {
                _byIdParam = new Dictionary<string, string>();

                // The Parameter entry is added before the Query entry here, the reverse of the
                // list method; a dictionary is read by key, so this order has no effect.
                _byIdParam.Add(G.CommonConstants.Parameter, string.Join("&", "@ClassifiedPartyId=" + Id, "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FYear=" + Fyear, "@MonthId=" + MonthId));

                // The three query texts are joined with ';' so they reach the database in a single
                // ExecuteDataset call, in the order written here.
                _byIdParam.Add(G.CommonConstants.Query, G.Queries.GST_AdvanceAdjustment_IsClosed_Get + ";" + G.Queries.GST_AdvanceAdjustment_ByAssmtYearPartyId_Get + ";" + G.Queries.GST_ClassifiedPartyForAdvanceAdjustment_Get);

                ds = DatabaseHandler.ExecuteDataset(this, _byIdParam, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }


        public DataSet GetDataGST_SaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _param = new Dictionary<string, string>();
            try
            {
                if (FormType == (int)G.Constant.FormType.Form12)
                {
                    _param = new Dictionary<string, string>();
                    // AssessmentYearType and MonthType are fixed values. Fyear is sent as
                    // @AssessmentYear and PartyMasterId as @PartyId.
                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@AssessmentYearType=Assessment_Year", "@PremiseId=" + PremiseId, "@AssessmentYear=" + Fyear, "@MonthType=2", "@MonthId=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + G.Constant.FormTypeName.Form12));




                    _param.Add(G.CommonConstants.Query, G.Queries.GST_SaleRegister_GetByMasterAssesseeAssessmentYearPremiseYear + ";" + G.Queries.GST_AssessmentHistory_GetByAssessmentyear);
                }
                else if (FormType == (int)G.Constant.FormType.Form13)
                {
                    // No new dictionary is created in this branch; it adds to the one created
                    // before the try block, which is still empty at this point.
                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@AssessmentYearType=Assessment_Year", "@PremiseId=" + PremiseId, "@AssessmentYear=" + Fyear, "@MonthType=2", "@MonthId=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + G.Constant.FormTypeName.Form13));




                    _param.Add(G.CommonConstants.Query, G.Queries.GST_SaleRegister_GetByMasterAssesseeAssessmentYearPremiseYear + ";" + G.Queries.GST_AssessmentHistory_GetByAssessmentyear);
                }

                ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }
        public DataSet GetDataGST_SaleRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _param = new Dictionary<string, string>();
            try
            {
                // As in the single-party method, a FormType matching neither branch sends an empty
                // dictionary.
                if (FormType == (int)G.Constant.FormType.Form12)
                {
                    _param = new Dictionary<string, string>();
                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@AssessmentYearType=Assessment_Year", "@PremiseId=" + PremiseId, "@AssessmentYear=" + Fyear, "@MonthType=2", "@MonthId=" + MonthId, "@PartyIdList=" + PartyIdList, "@FormType=" + G.Constant.FormTypeName.Form12));

                    _param.Add(G.CommonConstants.Query, G.Queries.GST_SaleRegister_GetByPartyIdList + ";" + G.Queries.GST_AssessmentHistory_GetByAssessmentyear);
                }
                else if (FormType == (int)G.Constant.FormType.Form13)
                {
                    _param = new Dictionary<string, string>();
                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@AssessmentYearType=Assessment_Year", "@PremiseId=" + PremiseId, "@AssessmentYear=" + Fyear, "@MonthType=2", "@MonthId=" + MonthId, "@PartyIdList=" + PartyIdList, "@FormType=" + G.Constant.FormTypeName.Form13));

                    _param.Add(G.CommonConstants.Query, G.Queries.GST_SaleRegister_GetByPartyIdList + ";" + G.Queries.GST_AssessmentHistory_GetByAssessmentyear);
                }
                ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }


        public DataSet GetDataGST_AdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _param = new Dictionary<string, string>();
            try
            {
                if (PartyMasterId > -1)
                {
                    if (FormType == (int)G.Constant.FormType.Form12)
                    {
                        if (AppDatabasetype == G.DatabaseType.M)
                        {
                            // For Form12 under M, months below 4 take the letter path or the Fyear
                            // + 1 path. Months 4 and up send year and month fused into one value.
                            if (MonthId < 4)
                            {
                                // MonthId 1, 2 or 3 selects the letter sent as @SecondMonth, while
                                // Fyear fills both @FirstMonth and @FirstMonthNumber.
                                if (MonthId >= 1 && MonthId < 4)
                                {
                                    var start = "";
                                    if (MonthId == 1)
                                    {
                                        start = "D";
                                    }
                                    else if (MonthId == 2)
                                    {
                                        start = "F";
                                    }
                                    else if (MonthId == 3)
                                    {
                                        start = "J";
                                    }
                                    _param = new Dictionary<string, string>();
                                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear, "@FirstMonthNumber=" + Fyear, "@SecondMonth=" + start, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                                }
                                else
                                {
                                    // This is reached only for MonthId of 0 or less. The ternary
                                    // is then always true, so @SecondMonth is Fyear + 1, for
                                    // example 2018 for Fyear 2017.
                                    _param = new Dictionary<string, string>();
                                    _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((MonthId < 4) ? Fyear + 1 : Fyear), "@SecondMonthNumber=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                                }
                            }
                            else
                            {
                                _param = new Dictionary<string, string>();
                                // Fyear and MonthId are concatenated as text, not added. Fyear
                                // 2017 with MonthId 6 gives '@FirstMonth=20176', and MonthId 11
                                // gives '201711'.
                                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                            }

                        }
                        else if (AppDatabasetype == G.DatabaseType.O)
                        {
                            // Under O both branches build identical text. The ternary picks Fyear
                            // + 1 for months below 4 and Fyear otherwise, so Fyear 2017 gives 2018
                            // for MonthId 2 and 2017 for MonthId 7. MonthId is sent separately as
                            // @SecondMonthNumber.
                            if (MonthId < 4)
                            {
                                _param = new Dictionary<string, string>();
                                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((Convert.ToInt32(MonthId) < 4) ? Fyear + 1 : Fyear), "@SecondMonthNumber=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                            }
                            else
                            {
                                _param = new Dictionary<string, string>();
                                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((Convert.ToInt32(MonthId) < 4) ? Fyear + 1 : Fyear), "@SecondMonthNumber=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                            }
                        }
                    }
                    else if (FormType == (int)G.Constant.FormType.Form13)
                    {
                        // For Form13 under M, year and month are fused as text as on the Form12
                        // path, for example 2017 and 5 give '20175'. Under O they go as separate
                        // @FirstMonth and @SecondMonthNumber values.
                        if (AppDatabasetype == G.DatabaseType.M)
                        {
                            _param = new Dictionary<string, string>();
                            _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                        }
                        else if (AppDatabasetype == G.DatabaseType.O)
                        {
                            _param = new Dictionary<string, string>();
                            _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear, "@SecondMonthNumber=" + MonthId, "@PartyId=" + PartyMasterId, "@FormType=" + FormType));
                        }
                    }

                    // If AppDatabasetype or FormType matched no branch above, _param is still the
                    // empty dictionary from the start. This query entry is then the only one it
                    // holds.
                    _param.Add(G.CommonConstants.Query, G.Queries.GST_ClassifiedParty_GetByAssmtYearPremiseTransporterId + ";" + G.Queries.GST_ClassifiedParty_GetByAssmtYearPremisePartyId + ";" + G.Queries.GST_TPTHistory_GetTptid);

                    ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);

                    WebtelError.Info(G.InfoMessage.InfoSuccess);
                }
                else
                {
                    // Without a party, Form12 under M has no letter path. Months below 4 send
                    // Fyear + 1 with MonthId as @SecondMonthNumber, and other months send year and
                    // month fused as @SecondMonth.
                    if (FormType == (int)G.Constant.FormType.Form12)
                    {
                        if (AppDatabasetype == G.DatabaseType.M)
                        {
                            if (MonthId < 4)
                            {
                                _param = new Dictionary<string, string>();
                                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((MonthId < 4) ? Fyear + 1 : Fyear), "@SecondMonthNumber=" + MonthId, "@FormType=" + FormType));
                            }
                            else
                            {
                                _param = new Dictionary<string, string>();

                                // MonthId is at least 4 here, so the ternary yields Fyear and the
                                // month is appended as text. Fyear 2017 with MonthId 9 gives
                                // '@SecondMonth=20179'.
                                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((MonthId < 4) ? Fyear + 1 : Fyear) + MonthId, "@FormType=" + FormType));
                            }
                        }
                        else if (AppDatabasetype == G.DatabaseType.O)
                        {
                            _param = new Dictionary<string, string>();
                            _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@SecondMonth=" + ((Convert.ToInt32(MonthId) < 4) ? Fyear + 1 : Fyear), "@SecondMonthNumber=" + MonthId, "@FormType=" + FormType));
                        }
                    }
                    else if (FormType == (int)G.Constant.FormType.Form13)
                    {
                        if (AppDatabasetype == G.DatabaseType.M)
                        {
                            _param = new Dictionary<string, string>();
                            _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear + MonthId, "@FormType=" + FormType));
                        }
                        else if (AppDatabasetype == G.DatabaseType.O)
                        {
                            _param = new Dictionary<string, string>();
                            // As on the party path, Form13 under O sends Fyear and MonthId as two
                            // separate values.
                            _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId, "@FirstMonth=" + Fyear, "@SecondMonthNumber=" + MonthId, "@FormType=" + FormType));
                        }
                    }

                    _param.Add(G.CommonConstants.Query, G.Queries.GST_ClassifiedParty_GetByAssmtYearPremiseTransporterId + ";" + G.Queries.GST_ClassifiedParty_GetByAssmtYearPremisePartyId + ";" + G.Queries.GST_TPTHistory_GetTptid);

                    ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);

                    WebtelError.Info(G.InfoMessage.InfoSuccess);
                }
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }

        /// <summary>
        /// Deletes an adjustment and its detail rows with one command string. string.Join with an
        /// empty separator writes AdjustId directly after each query text. The result reads
        /// header-delete text, id, detail-delete text, id, with nothing inserted between them.
        /// </summary>
        public bool DeleteAdjustmentById(long AdjustId, ref WebtelException.WebtelException webexception)
        {
            bool IsSuccess = false;
            string qry = "";

            try
            {
                qry = string.Join("", G.Queries.GST_AdvanceAdjustment_Delete, AdjustId, G.Queries.GST_AdvanceAdjustmentDetails_Delete, AdjustId);
                // The result is whatever ExecuteNonQuery reports; an exception leaves it false.
                IsSuccess = DatabaseHandler.ExecuteNonQuery(this, qry, ref webexception);

                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                IsSuccess = false;
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return IsSuccess;
        }

        public DataSet GetDataGST_AdjustmentByAdvanceid(int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, double AdvanceId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _param = new Dictionary<string, string>();
            try
            {

                _param = new Dictionary<string, string>();
                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssessmentYearType=Assessment_Year", "@ClassifiedPartyId=" + AdvanceId, "@AssesseeId=" + Assesseeid, "@PremiseId=" + PremiseId));
                _param.Add(G.CommonConstants.Query, G.Queries.GST_AdvanceAdjustmentdetails_ByAdvanceId_Get);




                ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }

        public DataSet GetDataGST_IsDocumentAdjusted(double Assesseeid, double PremiseId, string DocumentNo, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            _param = new Dictionary<string, string>();
            try
            {

                _param = new Dictionary<string, string>();
                _param.Add(G.CommonConstants.Parameter, string.Join("&", "@AssesseeId=" + Assesseeid, "@AssessmentYearType=Assessment_Year", "@PremiseId=" + PremiseId, "@AssessmentYear=" + string.Empty, "@MonthType=1", "@MonthId=" + string.Empty, "@DocumentNo=" + DocumentNo, "@IsDeleted=false"));

                // Both queries share one parameter string and run in a single call, in the order
                // written.
                _param.Add(G.CommonConstants.Query, G.Queries.GST_AdvanceAdjustmentDetails_GetByDocumentNo + ";" + G.Queries.GST_AdvanceAdjustment_GetReferencedRecords);
                ds = DatabaseHandler.ExecuteDataset(this, _param, ref webexception);
                WebtelError.Info(G.InfoMessage.InfoSuccess);
            }
            catch (Exception ex)
            {
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return ds;
        }

        /// <summary>
        /// Calls the stored procedure GST_AdvanceTaxSaleSP with typed parameters instead of the
        /// query dictionary. Only database type M is handled; any other type returns the empty
        /// DataSet without touching the database. No success message is logged on either path.
        /// </summary>
        public DataSet GetAdvanceTaxSaleProc(long AssesseeId, long PremiseId, int Fyear, int MonthId, int masterType, ref WebtelException.WebtelException webexception)
        {
            var retVal = new DataSet();
            try
            {
                switch (AppDatabasetype)
                {
                    case G.DatabaseType.M:
                        var sqlParam = new List<MySqlParameter>();
                        // Parameter names are passed exactly as written, including the lower-case
                        // prefix on x_masterType.
                        sqlParam.Add(new MySqlParameter("X_Assesseeid", AssesseeId));
                        sqlParam.Add(new MySqlParameter("X_PremiseId", PremiseId));
                        sqlParam.Add(new MySqlParameter("X_Fyear", Fyear));
                        sqlParam.Add(new MySqlParameter("X_MonthId", MonthId));
                        sqlParam.Add(new MySqlParameter("x_masterType", masterType));
                        retVal = DatabaseHandler.ExecuteDataset(this, "GST_AdvanceTaxSaleSP", sqlParam, ref webexception);
                        break;

                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                // As elsewhere, an exception is logged and retVal stays the empty DataSet created
                // at the start.
                WebtelError.Info(G.ErrorMessage.ErrorFatal);
                WebtelError.Error(G.UtilityMethods.GETExceptionDetail(ex));
            }
            return retVal;

        }
    }
}
