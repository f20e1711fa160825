/*
 * Reads and updates e-way bill records for one assessee and premise. Read methods add one or more
 * QueryStore query keys with named parameters to a dictionary, pass it to
 * dbHelper.GetFilledDataSet, and return the DataSet they get back. Write methods join QueryStore
 * fragments and values into one command string for dbHelper.ExecuteNonQuery and return its boolean
 * result. Each public method catches exceptions raised inside its try block and logs dbHelper's
 * error description and the exception text. On such an exception a read returns the DataSet
 * created at entry, and a write returns false. Text values are passed through EscapeSqlValue,
 * while numeric ids are inserted as they are.
 */
using GSTUtility;
using MySql.Data.MySqlClient;
using RegistrationCommn;
using System;
using System.Data;
using System.Collections.Generic;

namespace GSTDALC
{
    /// <summary>
    /// Data Access Layer provides database access functionality.
    /// </summary>
    public partial class GST_EwayBillBulkMaster_DALC : BaseDALC
    {
        #region Member Fields
        /// <summary>
        /// Query dictionary for most read methods. Each method replaces it through
        /// General.GetDictionaryParameters before adding its queries, so the field holds only the
        /// last call's queries.
        /// </summary>
        Dictionary<string, string> dic_query;
        /// <summary>
        /// Separate query dictionary, replaced the same way, used by the credential checks and
        /// GetDataEWayBill.
        /// </summary>
        Dictionary<string, string> dic_querycheck;
        #endregion //Member Fields

        #region Constructor
        /// <summary>
        /// Constructor creates an instance of BaseDALC Class, It is responsible to create data provider type object.
        /// </summary>
        public GST_EwayBillBulkMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion
        /// <summary>
        /// Queues the same current-e-way-bill query twice for one assessee, premise, financial year
        /// and month. The two differ only in the EWayBillType value: the first uses
        /// GSTConstants.CONST_ASSESSEE_RETURN_DET and the second uses "S". Both go to the database
        /// in a single GetFilledDataSet call.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // Created up front so the method still returns a DataSet when the fill fails or
            // throws.
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();
            try
            {
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GSP_EWayBillEntity.GetCurrentEWayBillsParameterizedQry.ToString(),
                    "EWayBillType",GSTConstants.CONST_ASSESSEE_RETURN_DET,"ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONID",MonthId);
                // Same query key and filters as the call above, with "S" as the type.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GSP_EWayBillEntity.GetCurrentEWayBillsParameterizedQry.ToString(),
                    "EWayBillType","S","ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONID", MonthId);

                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                // Logs whatever error description dbHelper holds, even after a successful fill.
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                // The helper's description and the compiled exception text are logged separately.
                // The exception is not rethrown.
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Queues three generation queries: two on invoice_date and one on trip_date. Each query
        /// gets a date filter fragment built here. The filter is a calendar-month match unless
        /// MonthId is 0 and both startDate and endDate are non-empty, in which case it is a date
        /// range.
        /// </summary>
        public DataSet GetDataToGenerate(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception,string startDate="",string endDate="")
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();
            try
            {
                // These three strings are passed whole into the queries as DATERANGEINVOICE and
                // DATERANGECELK, so each starts with " and " to extend an existing condition.
                string strDateParam="";
                string strMonthParam="";
                string strMonthParamCeLk="";


                 // The range branch needs all three conditions. For example, MonthId 0 with an
                 // empty endDate falls to the else branch and produces " and Month(invoice_date)
                 // =0". A null date is not equal to "", so it passes this check, and string.Format
                 // writes it as nothing between the quotes.
                 if (MonthId == 0 && startDate != "" && endDate != "")
                 {
                     // The dates are escaped and placed between single quotes, so they are matched
                     // as text by formatDateStringToDate with the pattern 'YYYY-DD-MM'.
                     strDateParam=string.Format(" and formatDateStringToDate(Date(invoice_date),'YYYY-DD-MM') between '{0}' and '{1}' " , EscapeSqlValue(startDate) , EscapeSqlValue(endDate));
                     strMonthParam = string.Format(" and formatDateStringToDate(Date(invoice_date),'YYYY-DD-MM') between '{0}' and '{1}' ", EscapeSqlValue(startDate), EscapeSqlValue(endDate));
                     // Consignment rows are filtered on trip_date instead of invoice_date.
                     strMonthParamCeLk = string.Format(" and formatDateStringToDate(Date(trip_date),'YYYY-DD-MM') between '{0}' and '{1}' ", EscapeSqlValue(startDate), EscapeSqlValue(endDate));
                 }
                 else
                 {
                     // For MonthId 4 this gives " and Month(invoice_date) =4". The integer is
                     // appended directly, with no quoting.
                     strDateParam = " and Month(invoice_date) =" + MonthId;
                     strMonthParam = " and Month(invoice_date) =" + MonthId;
                     strMonthParamCeLk = " and Month(trip_date)=" + MonthId;
                 }

                // The first two queries get identical invoice_date fragments under the same
                // parameter name.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetDataToGenerateQry.ToString(),
                "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "DATERANGEINVOICE", strDateParam);

                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetDataToGenerateInvoicesAsq.ToString(),
                    "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "DATERANGEINVOICE", strMonthParam);

                // The third query uses its own parameter name, DATERANGECELK, which carries the
                // trip_date fragment.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetDataToGenerateCelkQry.ToString(),
               "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "DATERANGECELK", strMonthParamCeLk);
                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Fetches transporter names and ids for one assessee and premise with a single query.
        /// </summary>
        public DataSet GetTransporterNameAndID(long AssesseeId, long PremsieId, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();
            try
            {
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetTransporterNameAndIDQry.ToString(),
                    "ASSN", AssesseeId, "PRMIS", PremsieId);
                
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Fetches vehicle numbers for one transporter. Only rows with
        /// GSTConstants.CONST_STATUS_ACTIVE as the transporter status are requested.
        /// </summary>
        public DataSet GetTransporterVehicleNo(long AssesseeId, long PremsieId,string transporterID, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();
            try
            {
                // transporterID is text, so it is escaped before being added as a parameter. The
                // numeric ids are added as they are.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetTransporterVehicleNoQry.ToString(),
                    "ASSN",AssesseeId,"PRMIS",PremsieId,"TRANSPORTERID",EscapeSqlValue(transporterID),"TRANSPORTERSTATUS", GSTConstants.CONST_STATUS_ACTIVE);
                
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Looks up a business place by premise id alone. Unlike most methods here, it has no
        /// assessee filter.
        /// </summary>
        public DataSet GetBusinessPlaceById(long PremsieId, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();
            try
            {
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetBusinessPlaceByIdQry.ToString(),
                   "PRMIS", PremsieId);

                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Reads the stored e-way bill user id and password row for a premise and assessee, using
        /// the dic_querycheck field.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayBill(long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            // Here the dictionary is replaced inside the try, so a failure while creating it is
            // logged instead of propagating to the caller.
            try
            {
                //Clear dictionary parameters
                dic_querycheck = General.GetDictionaryParameters();

                dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GEtEWayBillUseridandpassword.ToString(),
                    "PRMIS", PremiseId, "ASSN", AssesseeId);

                objDataSet = dbHelper.GetFilledDataSet(this, dic_querycheck, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        //Method to get data in details
        public DataSet GetDataEWayBill(long AssesseeId, long PremiseId, int Fyear, int MonthId, long PartyId, string PremiseStCode, string RecordType,int FromDate,int ToDate, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_querycheck = General.GetDictionaryParameters();

            try
            {
                // RecordType chooses at most one main query, and "STATUS" and "JOBWORKERSTATUS"
                // share the same one. Any other value adds no main query, so only the party-master
                // query below is run.
                if ((RecordType == "STATUS") || (RecordType == "JOBWORKERSTATUS"))
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData.ToString(),
                        "ASSN", AssesseeId, "PRMIS", PremiseId,"FROMDATE",FromDate, "TODATE",ToDate);
                }
                else if (RecordType == "DATA")
                {
                    // "DATA" uses a different query key but the same assessee, premise and
                    // FROMDATE/TODATE parameters.
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillDataQry.ToString(),
                        "ASSN", AssesseeId, "PRMIS", PremiseId, "FROMDATE", FromDate, "TODATE", ToDate);
                }
                else if (RecordType == GSTConstants.CAPS_STRING_TO_GENERATE_COMBINED_EWAY_ONLINE)
                {
                    // The combined-online and the three consignment branches also pass the premise
                    // state code, escaped, as PREMISEST.
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetGenerateCombinedEwayOnlineQry.ToString(),
                        "PREMISEST", EscapeSqlValue(PremiseStCode), "ASSN", AssesseeId, "PRMIS", PremiseId, "FROMDATE", FromDate, "TODATE", ToDate);
                }
                else if (RecordType == "CONSIGNMENTMANUAL")
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GeteWayBillConsignmentManualQry.ToString(),
                         "PREMISEST", EscapeSqlValue(PremiseStCode), "ASSN", AssesseeId, "PRMIS", PremiseId, "FROMDATE", FromDate, "TODATE", ToDate);
                }
                else if (RecordType == "CONSIGNMENTCOMBINE")
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GeteWayBillConsignmentCombinedQry.ToString(),
                        "PREMISEST", EscapeSqlValue(PremiseStCode), "ASSN", AssesseeId, "PRMIS", PremiseId, "FROMDATE", FromDate, "TODATE", ToDate);
                }
                else if (RecordType == "CONSIGNMENTAUTO")
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GeteWayBillConsignmentGenerateQry.ToString(),
                        "PREMISEST", EscapeSqlValue(PremiseStCode), "ASSN", AssesseeId, "PRMIS", PremiseId, "FROMDATE", FromDate, "TODATE", ToDate);
                }

                // A party-master query is always added after the main query. For the CMP master
                // type, level 1 uses the plain party-master query, level 2 uses the billing query
                // with ASSNSHIPPING, and any other level uses the billing query with both
                // ASSNSHIPPING and PRMISSHIPPING.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.CMP)
                {
                    if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 1)
                    {
                        dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster.ToString(),
                            "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId);
                    }
                    else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
                    {
                        // At level 2 only the shipping assessee is passed, and it is set to the
                        // same AssesseeId.
                        dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster_Billing.ToString(),
                            "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId, "ASSNSHIPPING", AssesseeId);
                    }
                    else
                    {
                        dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster_Billing.ToString(),
                            "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId, "ASSNSHIPPING", AssesseeId, "PRMISSHIPPING", PremiseId);
                    }
                }
                else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 3)
                {
                    // Outside CMP, the shipping query is chosen. Level 3 has no shipping
                    // parameters, level 4 adds ASSNSHIPPING, and any other level adds both
                    // ASSNSHIPPING and PRMISSHIPPING. Both take the caller's own ids.
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster_Shipping.ToString(),
                        "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId);
                }
                else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 4)
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster_Shipping.ToString(),
                        "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId, "ASSNSHIPPING", AssesseeId);
                }
                else
                {
                    dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetEWayBillData_PartyMaster_Shipping.ToString(),
                        "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONTHID", MonthId, "ASSNSHIPPING", AssesseeId, "PRMISSHIPPING", PremiseId);
                }


                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_querycheck, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>
        /// Fetches invoice numbers for the e-way bill master, filtered by assessee, premise,
        /// financial year and month.
        /// </summary>
        public DataSet GetInvNo_EWayBillMaster(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();

            try
            {
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GetInvNo_EWayBillMaster.ToString(),
                    "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONID", MonthId);

                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        /// <summary>Method to get EwayBill details By Using primary key as ID
        /// </summary>
        /// <param name="ID">primary key ID</param>
        /// <param name="webexception">throw webexception</param>
        /// <returns>DataSet</returns>
        public DataSet GetDataByID(long ID, ref WebtelException.WebtelException webexception)
        {
            // Loads one e-way bill: the master row and its detail rows, in two queries run in one
            // fill.
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();

            try
            {
                //Query to get the result
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GST_EwayBillMasterMaster.ToString(),
                    "ID_KEY", ID);

                // The detail rows are matched on MASTERREFID, using the same ID that selects the
                // master row by ID_KEY.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.GST_EwayBillBulkMasterTrns.GST_EwayBillDetailsWithValueTrns.ToString(),
                    "MASTERREFID", ID);

                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }

            return objDataSet;
        }
        /// <summary>Method to Deletd Data EwayBill detail Master and Dettails
        /// </summary>
        /// <param name="InvoiceId">Delete data By using Invoice Id</param>
        /// <param name="webexception">throw webexception</param>
        /// <returns>Boolean</returns>
        public bool DeleteewaybillByInvoiceId(string InvoiceId, ref WebtelException.WebtelException webexception)
        {
            // Starts false, so the method returns false unless ExecuteNonQuery reports success.
            bool boolstatus = false;
            String strQry = "";

            try
            {
                // Frame the Query by using the QueryStore Row and Invoice Id
                strQry = QueryStore.GST_EWayBillMaster.DeleteEwaybillmasterQry + EscapeSqlValue(InvoiceId) + QueryStore.GST_EWayBillDetails.DeleteewaybillProductLinkQry + EscapeSqlValue(InvoiceId);

                // Update and get the update response
                boolstatus = dbHelper.ExecuteNonQuery(this, strQry, ref webexception);

                // The master-delete fragment, the escaped invoice id, the detail-delete fragment
                // and the invoice id again are joined into one command string. That string is sent
                // in a single ExecuteNonQuery call and logged afterwards.
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                // Any exception forces a false result, even if the command had already run.
                boolstatus = false;
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }

            return boolstatus;
        }
        /// <summary>Method to Update EWayBill No And EWayBill Date
        /// </summary>
        /// <param name="AssesseeId">AssesseeId</param>
        /// <param name="PremiseId">PremiseId</param>
        /// <param name="Fyear">Fyear</param>
        /// <param name="MonthId">MonthId</param>
        /// <param name="EwayBillNo">EwayBillNo</param>
        /// <param name="EwayBillDate">EwayBillDate</param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool UpdateEwayBiilNoAndDate(long AssesseeId, long PremiseId, int Fyear, int MonthId, string EwayBillNo, string EwayBillDate, long id, ref WebtelException.WebtelException webexception)
        {
            // The target row is chosen only by id. The command is built from fragments: the
            // escaped number, then the escaped date, then the key fragment and id, then the
            // closing fragment. AssesseeId, PremiseId, Fyear and MonthId do not enter the command.
            bool status = false;
            try
            {
                //To update EWayBillNo and EWayBillDate
                status = dbHelper.ExecuteNonQuery(this, QueryStore.GST_EWayBillMaster.UpdateByEWayBillNo + EscapeSqlValue(EwayBillNo) +
                   QueryStore.GST_EWayBillMaster.UpdateByEWayBillDate + EscapeSqlValue(EwayBillDate) + QueryStore.GST_EWayBillMaster.UpdateByEWayBillNoAndDateKey +
                   id + QueryStore.GST_EWayBillMaster.UpdateByEWayBillNoAndDateQry, ref webexception);


                // The helper's error description is logged only when the update reports success. A
                // false result returns without logging.
                if (status == true)
                {
                    WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                }



            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
                // An exception resets the result to false after logging.
                status = false;
            }

            return status;
        }
        /// <summary>
        /// Method to update Ewsy user name And Password
        /// </summary>
        /// <param name="UserName"></param>
        /// <param name="UserPassword"></param>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool UpdateEwayuserNameAndPassword(string UserName, string UserPassword, long AssesseeId,long PremiseId, ref WebtelException.WebtelException webexception)
        {
            bool status = false;
            try
            {
                // The command is built from fragments: the escaped user name, then the escaped
                // password, then PremiseId, then AssesseeId, then the closing fragment. The two
                // ids are appended as plain numbers.
                status = dbHelper.ExecuteNonQuery(this,QueryStore.GST_EWayBill_User_Name.UpdateByEWayBillUsername + EscapeSqlValue(UserName) + QueryStore.GST_EWayBill_User_Name.UpdateByEWayBillUserpassword +
                    EscapeSqlValue(UserPassword) + QueryStore.GST_EWayBill_User_Name.UpdateByEWayBillId +
                    PremiseId + QueryStore.GST_EWayBill_User_Name.UpdateByAssessee + AssesseeId + QueryStore.GST_EWayBill_User_Name.UpdateByEwayUsernamePassword, ref webexception);

                // As in the e-way bill number update, logging happens only on a true result.
                if (status == true)
                {
                    WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                }
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
                status = false;
            }

            return status;
        }
        //Method to get data for Ewsy user name And Password
        public DataSet CheckUseridAndPasswordOFEwayAPI(long AssesseeId, long PremiseId,int ApiCode, ref WebtelException.WebtelException webexception)
        {
            // Reads the API detail row for a premise, assessee and ApiCode. Only rows with the
            // active status constant are requested.
            DataSet objDataSet = new DataSet();
            try
            {
                //Clear dictionary parameters
                dic_querycheck = General.GetDictionaryParameters();

                // ApiCode is an int, so it is passed without escaping, alongside the fixed active
                // status.
                dic_querycheck.Add(QueryFormat.QUERY_KEY, QueryStore.SP_rptGetEwayApiDetails.GetEWayApiDetails.ToString(),
                    "PRMIS", PremiseId, "ASSN", AssesseeId,"APICODE",ApiCode, "STATUS", GSTConstants.CONST_STATUS_ACTIVE);
                objDataSet = dbHelper.GetFilledDataSet(this, dic_querycheck, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        //Method to get for Data To Export in Given Template of  E-Way Bill master and Detail Data
        public DataSet Getgst_ewaybillconsmaster(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // Fetches master and detail rows for export with two queries that take identical
            // parameters and run in one fill.
            DataSet objDataSet = new DataSet();
            //Clear dictionary parameters
            dic_query = General.GetDictionaryParameters();

            try
            {
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.SP_Equ_reconsilation.Getgst_ewaybillconsmaster.ToString(),
                    "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONID", MonthId);

                // The detail query repeats the master query's filters, so both tables cover the
                // same assessee, premise, year and month.
                dic_query.Add(QueryFormat.QUERY_KEY, QueryStore.SP_Equ_reconsilation.Getgst_ewaybillconsdetail.ToString(),
                    "ASSN", AssesseeId, "PRMIS", PremiseId, "FYEAR", Fyear, "MONID", MonthId);

                //Get the data
                objDataSet = dbHelper.GetFilledDataSet(this, dic_query, ref webexception);

                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
            }
            catch (Exception E)
            {
                WebtelError.ErrorLog(dbHelper.GetErrorDescription());
                WebtelError.serviceLogger(CompileErrorLog(E));
            }
            return objDataSet;
        }
        //Escapes a text value before it is placed inside a query
        private static string EscapeSqlValue(string value)
        {
            // A null value stays null. Any other value goes through MySqlHelper.EscapeString,
            // which backslash-escapes quote and backslash characters, so the result is meant to
            // sit inside a quoted string literal.
            return value == null ? null : MySqlHelper.EscapeString(value);
        }
    }
}
