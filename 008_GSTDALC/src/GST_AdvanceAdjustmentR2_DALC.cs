/*
 * Fetches advance-adjustment, sale-register, tax-adjustment and purchase-register data for one
 * assessee, premise, fiscal year and month. Each public method follows the same path: it fills a
 * dictionary that maps a query key from QueryDictionaryYearmonthdetail to a string.Format'd
 * condition text beginning with "and", passes that dictionary to base.GetData, and logs success.
 * Exceptions are caught and logged, and the DataSet is returned as it stands at that point. The
 * tax-adjustment query writes its boolean test differently for each AppDatabasetype. Party id
 * lists pass through SanitizeIdList before they are placed inside an IN clause.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using GSTUtility;
using System.Data;
using BrasatiaException;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;
using GSTEntity;
using GSTDALC;
using Oracle.ManagedDataAccess.Client;

namespace GSTDALC
{
        public partial class GST_AdvanceAdjustmentR2_DALC : BaseDALC
        {
            /// <summary>
            /// Hands the application object to BaseDALC; this class keeps no state of its own, so
            /// every call builds its own dictionary.
            /// </summary>
            public GST_AdvanceAdjustmentR2_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
            {
            }

            public DataSet GetDataGST_AdvanceAdjustmentList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> dicGSTgst_advanceadjustment = new Dictionary<string, string>();
                try
                {

                    // With Assesseeid 12, PremiseId 3, Fyear 5 and MonthId 7 the value becomes
                    // "and Assesseeid =12 and PremiseId =3 and fyear =5 and MonthId=7". Only the
                    // search1 key is set, so only that query gets a filter.
                    dicGSTgst_advanceadjustment[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch1] = string.Format("and Assesseeid ={0} and PremiseId ={1} and fyear ={2} and MonthId={3}", Assesseeid, PremiseId, Fyear, MonthId);
                    // webexception is passed by reference, so anything GetData records there
                    // reaches the caller even though no exception is thrown out of this method.
                    ds = base.GetData(dicGSTgst_advanceadjustment, ref webexception);
                    // Logged once GetData returns, whether or not any rows came back.
                    BSLog(BrasatiaError, LogFile.Messages["successgetdata"]);

                }
                catch (Exception ex)
                {
                    // log this exception
                    BSLog(BrasatiaError, LogFile.Messages["errorinservice"]);
                    // The exception is swallowed here; the caller receives the DataSet created
                    // above, which is still empty if GetData threw.
                    Log.LogError(BrasatiaError, Exceptions.LogException(ex));
                }

                // Never null: at worst it is the empty DataSet created at the start.
                return ds;

            }


            /// <summary>
            /// Returns one adjustment row by Id, with the same assessee, premise, year and month
            /// scope as the list query.
            /// </summary>
            public DataSet GetDatagst_advanceadjustmentById(double Id, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> dicGSTgst_advanceadjustment = new Dictionary<string, string>();
                try
                {



                    dicGSTgst_advanceadjustment[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch] = string.Format("and Id = {0} and Assesseeid ={1} and PremiseId ={2} and fyear ={3} and MonthId={4}", Id, Assesseeid, PremiseId, Fyear, MonthId);
                    // The same condition text is stored under both the search and search1 keys, so
                    // both queries are narrowed to the single Id.
                    dicGSTgst_advanceadjustment[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch1] = string.Format("and Id = {0} and Assesseeid ={1} and PremiseId ={2} and fyear ={3} and MonthId={4}", Id, Assesseeid, PremiseId, Fyear, MonthId);
                    ds = base.GetData(dicGSTgst_advanceadjustment, ref webexception);
                    BSLog(BrasatiaError, LogFile.Messages["successgetdata"]);

                }
                catch (Exception ex)
                {
                    // log this exception
                    BSLog(BrasatiaError, LogFile.Messages["errorinservice"]);
                    Log.LogError(BrasatiaError, Exceptions.LogException(ex));
                }

                return ds;

            }

            public DataSet GetDataGST_SaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> dicGST_SaleRegister = new Dictionary<string, string>();
                try
                {
                    // The pd. and ym. prefixes tie each column to its table alias. "ym.Id is not
                    // null" drops rows whose ym.Id is null, and the result is limited to one
                    // PartyMasterId.
                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch123] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and ym.Id is not null and pd.PartyMasterId= {4}", Assesseeid, PremiseId, Fyear, MonthId, PartyMasterId);
                    ds = base.GetData(dicGST_SaleRegister, ref webexception);
                    BSLog(BrasatiaError, LogFile.Messages["successgetdata"]);

                }
                catch (Exception ex)
                {
                    // log this exception
                    BSLog(BrasatiaError, LogFile.Messages["errorinservice"]);
                    Log.LogError(BrasatiaError, Exceptions.LogException(ex));
                }

                return ds;

            }

            public DataSet GetDataGST_AdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> dicGST_SaleRegister = new Dictionary<string, string>();
                try
                {
                    // A PartyMasterId of 0 or less means no party filter, and the else branch
                    // builds the same conditions without it.
                    if (PartyMasterId > 0)
                    {

                        // Case 1 writes the flag test as "= true" and case 2 as the bit literal
                        // b'1'. Any other AppDatabasetype value leaves the search21 key unset.
                        switch ((int)AppDatabasetype)
                        {


                            case 1:
                                if (MonthId < 4)
                                {
                                    // Convert.ToString on the int year and month yields the same
                                    // digits {2} and {3} would print directly, for example MonthId
                                    // 7 gives "7".
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId= {4} and pd.Istaxadjustmententry= true", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId), PartyMasterId);
                                }
                                else
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId= {4} and pd.Istaxadjustmententry= true ", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId), PartyMasterId);

                                }
                                break;
                            case 2:
                                if (MonthId < 4)
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId= {4} and pd.Istaxadjustmententry= b'1'", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId), PartyMasterId);
                                }
                                else
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId= {4} and pd.Istaxadjustmententry= b'1' ", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId), PartyMasterId);

                                }
                                break;

                        }
                        // The search1 condition filters by fiscal year and party but not by month.
                        // It excludes rows flagged as payment-advance or capital entries.
                        dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch1] = string.Format("and Assesseeid = {0} and PremiseId ={1} and fyear ={2} and PartyMasterId= {3} and IsPaymentAdvanceEntry= 0  and IsCapitalEntry= 0 ", Assesseeid, PremiseId, Fyear, PartyMasterId);
                        
                    }
                    else
                    {
                        switch ((int)AppDatabasetype)
                        {

                            case 1:
                                if (MonthId < 4)
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.Istaxadjustmententry= true", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId));
                                }
                                else
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.Istaxadjustmententry= true", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId));

                                }
                                break;
                            case 2:
                                if (MonthId < 4)
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1}  and ym.fyear ={2} and ym.MonthId = {3} and pd.Istaxadjustmententry= b'1'", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId));
                                }
                                else
                                {
                                    dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch21] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.Istaxadjustmententry= b'1'", Assesseeid, PremiseId, Convert.ToString(Fyear), Convert.ToString(MonthId));

                                }
                                break;

                        }
                        // Same exclusions as the party branch, but with no party condition and
                        // with fyear qualified by ym.
                        dicGST_SaleRegister[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch1] = string.Format("and Assesseeid = {0} and PremiseId ={1} and ym.fyear ={2} and IsPaymentAdvanceEntry= 0 and IsCapitalEntry= 0 ", Assesseeid, PremiseId, Fyear);
                    }
                    // Runs both keyed queries in one GetData call, so the returned DataSet carries
                    // the results of both dictionary entries.
                    ds = base.GetData(dicGST_SaleRegister, ref webexception);
                    BSLog(BrasatiaError, LogFile.Messages["successgetdata"]);

                }
                catch (Exception ex)
                {
                    // log this exception
                    BSLog(BrasatiaError, LogFile.Messages["errorinservice"]);
                    Log.LogError(BrasatiaError, Exceptions.LogException(ex));
                }

                return ds;

            }
            public DataSet GetDataGST_PurchaseRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, ref BrasatiaException.BrasatiaException webexception)
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> dicGST_PurchaseRegisterByParty = new Dictionary<string, string>();
                try
                {
                    // FormType 1 and 2 build identical text. For any other value the dictionary
                    // stays empty and GetData is called with no entries.
                    if (FormType == 1)
                    {

                        // The party list is rebuilt from its numeric parts only. For example, "12,
                        // '7',abc" becomes "12,7", giving "pd.PartyMasterId in (12,7)".
                        dicGST_PurchaseRegisterByParty[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch213] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId in ({4})", Assesseeid, PremiseId, Fyear, MonthId, SanitizeIdList(PartyIdList));

                    }
                    else if (FormType == 2)
                    {
                        dicGST_PurchaseRegisterByParty[QueryDictionaryYearmonthdetail.queryYearmonthdetailsearch213] = string.Format("and Assesseeid = {0} and pd.PremiseId ={1} and ym.fyear ={2} and ym.MonthId = {3} and pd.PartyMasterId in ({4})", Assesseeid, PremiseId, Fyear, MonthId, SanitizeIdList(PartyIdList));

                    }

                    ds = base.GetData(dicGST_PurchaseRegisterByParty, ref webexception);
                    BSLog(BrasatiaError, LogFile.Messages["successgetdata"]);

                }
                catch (Exception ex)
                {
                    // log this exception
                    BSLog(BrasatiaError, LogFile.Messages["errorinservice"]);
                    Log.LogError(BrasatiaError, Exceptions.LogException(ex));
                }

                return ds;

            }

            // Keeps only the numeric ids of a comma separated list.
            private static string SanitizeIdList(string idList)
            {
                // Null or empty input is returned unchanged. string.Format prints both as nothing,
                // so the caller's clause becomes "in ()".
                if (string.IsNullOrEmpty(idList))
                {
                    return idList;
                }

                // Numeric parts are collected in input order. Duplicates are kept, and they do not
                // change the result of an IN test.
                List<string> ids = new List<string>();
                foreach (string part in idList.Split(','))
                {
                    double value;
                    // Each part is trimmed of spaces and then of single quotes, so " '7'" is read
                    // as 7. With the invariant culture a decimal point is always ".", whatever the
                    // server culture. Parts that do not parse, such as "abc" or an empty piece
                    // from ",,", are dropped.
                    if (double.TryParse(part.Trim().Trim('\''), NumberStyles.Float, CultureInfo.InvariantCulture, out value))
                    {
                        // Re-formatting gives each number a canonical form, for example "007"
                        // becomes "7" and "1e3" becomes "1000". The output therefore holds only
                        // digits, a sign, a decimal point or an exponent.
                        ids.Add(value.ToString(CultureInfo.InvariantCulture));
                    }
                }

                // When no part parses, the result is an empty string, not null.
                return string.Join(",", ids);
            }
        }
    }
