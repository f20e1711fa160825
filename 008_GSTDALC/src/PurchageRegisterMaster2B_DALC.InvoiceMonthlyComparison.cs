/*
 * Builds a set of named SQL queries for one assessee, premise, financial year and month, runs them
 * in one fetch, and returns the resulting DataSet for the monthly 2B invoice comparison. Each
 * query text comes from the configured query pack and is filled in with string.Format. The ISD
 * flag, the year, the month and the carry-forward settings decide which queries are added. For
 * non-ISD calls, the summary and detail queries are first built as strings, may gain a union
 * clause over a month range, and only then go into the dictionary. Any exception while building or
 * fetching is logged, and the empty DataSet created at the start is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using System.Data.SqlClient;
namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {

        /// <summary>
        /// Carry2BData and Carry2BDate default to 0, and Carry2BDate is compared as a yyyyMM number
        /// against Finalfyear. IsISD is tested against 1 and against 0 separately, so a value such
        /// as 2 takes the non-ISD string path but skips the blocks that need exactly 0.
        /// </summary>
        public DataSet Get2BInvoiceListMonthlyComparision(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2BData = 0, int Carry2BDate = 0)
        {
            DataSet dscomb = new DataSet();
            // The shared query dictionary is replaced on each call, so codes added by an earlier
            // call are not sent again.
            lstQuery = new Dictionary<string, string>();
            string query_string_Summary_other = "";
            string query_string_other = "";
            // Builds a yyyyMM number from the financial year and month. Months 1 to 3 take Fyear
            // + 1, so Fyear 2021 with Monthid 5 gives 202105, and Monthid 2 gives 202202.
            int Finalfyear = Convert.ToInt32(((Monthid > 3 && Monthid < 13) ? Fyear : (Fyear + 1)) + "" + Monthid.ToString().PadLeft(2, '0'));
            // Pads the carry date with day 03, while VINFYearMonth pads Finalfyear with day 01, so
            // both compare as eight-digit dates. Carry2BDate 202106 gives 20210603; the default 0
            // gives 3.
            int Current2BDate = Convert.ToInt32(Carry2BDate + "03");
            int VINFYearMonth = Convert.ToInt32(Finalfyear + "01");
            try
            {
                if (IsISD == 1)
                {
                    // For ISD, the summary query goes straight into the dictionary with Fyear and
                    // Monthid and never receives a union clause.
                    lstQuery.Add(_config.QueryPack[0131].queryCode, string.Format((_config.QueryPack[0131].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid));
                }
                else
                {
                    // Non-ISD summary and detail texts are kept as strings so the range union
                    // below can be appended before they are added at the end.
                    query_string_Summary_other = string.Format((_config.QueryPack[0133].queryText), AsseseeId, "\"" + Premiseid + "\"", Monthid, Fyear, Finalfyear);
                    query_string_other = string.Format((_config.QueryPack[0231].queryText), AsseseeId, "\"" + Premiseid + "\"", Finalfyear);
                }

                // This query is added on every call. Dictionary.Add throws on a code already
                // present, so each later Add on a path needs a new code, or the catch returns the
                // empty DataSet.
                lstQuery.Add(_config.QueryPack[0134].queryCode, string.Format((_config.QueryPack[0134].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid));
                // Admits non-ISD years from 2017 on, except months 10 to 12 of 2017, which fall to
                // the else branch below.
                if (IsISD == 0 && Fyear >= 2017 && (Monthid < 10 || Monthid > 12 || Fyear > 2017))
                {
                    if (Carry2BData == 0)
                    {
                        // For 2020, months above 1 get queries 0101 and 0102, while month 1 gets
                        // only 0102.
                        if (Fyear == 2020)
                        {
                            if (Monthid > 1)
                            {
                                lstQuery.Add(_config.QueryPack[0101].queryCode, string.Format((_config.QueryPack[0101].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                                lstQuery.Add(_config.QueryPack[0102].queryCode, string.Format((_config.QueryPack[0102].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                            }
                            else if (Monthid < 2)
                            {
                                lstQuery.Add(_config.QueryPack[0102].queryCode, string.Format((_config.QueryPack[0102].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                            }
                        }
                        else
                        {
                            // Months 10 to 12 also load queries 0141 and 0142 for the previous
                            // year; months 11 and 12 add 0101 as well.
                            if (Monthid > 9 && Monthid < 13)
                            {
                                lstQuery.Add(_config.QueryPack[0141].queryCode, string.Format((_config.QueryPack[0141].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear - 1));
                                lstQuery.Add(_config.QueryPack[0142].queryCode, string.Format((_config.QueryPack[0142].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear - 1));
                                if (Monthid > 10)
                                {
                                    lstQuery.Add(_config.QueryPack[0101].queryCode, string.Format((_config.QueryPack[0101].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                                }
                            }
                            // Both branches add the same 0102 query, so every month in this path
                            // gets it.
                            if (Monthid > 9)
                            {
                                lstQuery.Add(_config.QueryPack[0102].queryCode, string.Format((_config.QueryPack[0102].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                            }
                            else if (Monthid < 10)
                            {
                                lstQuery.Add(_config.QueryPack[0102].queryCode, string.Format((_config.QueryPack[0102].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid, Fyear + ""));
                            }
                        }
                    }
                }
                else if (IsISD == 0 && Fyear <= 2017)
                {
                    // Passes 2017 in any month, and earlier years only outside months 10 to 12.
                    if (Fyear == 2017 || Monthid < 10 || Monthid > 12)
                    {
                        if (Carry2BData == 0)
                        {
                            lstQuery.Add(_config.QueryPack[0214].queryCode, string.Format((_config.QueryPack[0214].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear));
                        }
                    }
                }

                // Appends a union of query 0132 over a yyyyMM range ending at Finalfyear to both
                // strings. This happens only when there is no carry flag and the period lies after
                // Carry2BDate. For Fyear 2021, Monthid 5 and Carry2BDate 202103: Finalfyear is
                // 202105 and 20210501 exceeds 20210303, so the range is 202004 to 202105.
                if (IsISD != 1 && Carry2BData == 0 && Finalfyear > Carry2BDate)
                {
                    if (Monthid > 03 && Monthid < 13)
                    {
                        if (VINFYearMonth <= Current2BDate)
                        {
                            query_string_Summary_other = query_string_Summary_other + " union " + string.Format((_config.QueryPack[0132].queryText), Carry2BDate, Finalfyear);
                            query_string_other = query_string_other + " union " + string.Format((_config.QueryPack[0132].queryText), Carry2BDate, Finalfyear);
                            // This branch also loads query 0121 for the previous year.
                            lstQuery.Add(_config.QueryPack[0121].queryCode, string.Format((_config.QueryPack[0121].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear - 1));
                        }
                        else
                        {
                            query_string_Summary_other = query_string_Summary_other + " union " + string.Format((_config.QueryPack[0132].queryText), Convert.ToInt32((Fyear - 1) + "04"), Finalfyear);
                            query_string_other = query_string_other + " union " + string.Format((_config.QueryPack[0132].queryText), Convert.ToInt32((Fyear - 1) + "04"), Finalfyear);
                        }

                    }
                    else
                    {
                        // For months 1 to 3 the default range begins in April of Fyear itself,
                        // because Finalfyear carries Fyear + 1 for these months.
                        if (VINFYearMonth <= Current2BDate && Monthid < 04)
                        {
                            query_string_Summary_other = query_string_Summary_other + " union " + string.Format((_config.QueryPack[0132].queryText), Carry2BDate, Finalfyear);
                            query_string_other = query_string_other + " union " + string.Format((_config.QueryPack[0132].queryText), Carry2BDate, Finalfyear);
                        }
                        else
                        {
                            query_string_Summary_other = query_string_Summary_other + " union " + string.Format((_config.QueryPack[0132].queryText), Convert.ToInt32(Fyear + "04"), Finalfyear);
                            query_string_other = query_string_other + " union " + string.Format((_config.QueryPack[0132].queryText), Convert.ToInt32(Fyear + "04"), Finalfyear);
                        }
                    }
                }

                // For 2017, months 4 to 9 format the text with the previous month twice, and
                // months 10 to 12 with Fyear only. Both are stored under the 0121 code.
                if (IsISD != 1 && Fyear == 2017)
                {
                    if (Monthid > 3 && Monthid <= 9)
                    {
                        lstQuery.Add(_config.QueryPack[0121].queryCode, string.Format((_config.QueryPack[0141].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Monthid - 1, Monthid - 1));
                    }
                    else if (Monthid >= 10 && Monthid <= 12)
                    {
                        lstQuery.Add(_config.QueryPack[0121].queryCode, string.Format((_config.QueryPack[0141].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear));
                    }
                }
                // The finished strings, with any union appended, are added under the codes of
                // queries 0131 and 0231.
                if (IsISD != 1)
                {
                    lstQuery.Add(_config.QueryPack[0131].queryCode, query_string_Summary_other);
                    lstQuery.Add(_config.QueryPack[0231].queryCode, query_string_other);
                }
                if (IsISD == 0)
                {
                    // Fyear fills two placeholders of query 0151.
                    lstQuery.Add(_config.QueryPack[0151].queryCode, string.Format((_config.QueryPack[0151].queryText), AsseseeId, "\"" + Premiseid + "\"", Fyear, Fyear));
                }
                // All collected queries run together, and the DataSet returned holds their
                // results.
                dscomb = CoreDb.FetchRecords(this, lstQuery, ref webexception);
                config.LogUtil.WriteLog(BrasatiaError, "End-Get2BInvoiceListMonthlyComparison");

            }
            catch (Exception ex)
            {
                config.LogUtil.WriteLog(BrasatiaError, "Error in Get2BInvoiceListMonthlyComparison - Code -1009");
                ExceptionUtility.LogException(BrasatiaError, ex.ToString());
            }
            // If an exception was caught, this is still the empty DataSet created at the start.
            return dscomb;
        }

    }
}
