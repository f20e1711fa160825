/*
 * Collects the SQL that lists GSTR-2B invoices awaiting approval for one assessee, premises,
 * financial year and month, then runs it as one batch into a DataSet. Each query goes into the
 * inherited lstQuery dictionary. The key is a GSTRDataQueries template string and the value is a
 * filled-in query text. Dictionary.Add throws on a repeated key, so branches that run in the same
 * call must use different keys. The invoice type, the year band (2019 or earlier, 2020, later) and
 * whether the month is April to September decide which carry-forward queries join the batch.
 * Exceptions are logged and swallowed.
 */
using GSTenum;
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    #region Namespaces

    #region System Namespaces

    #endregion System Namespaces

    #region Project Namespaces

    #endregion Project Namespaces

    #endregion Namespaces

    #region PurchageRegisterMaster2B_DALC
    /// <summary>
    /// This is DAL class for insreting update and get methods data base 
    /// </summary>
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        #region [ Private Declarations ]

        #endregion
        
        #region [Public]
        /// <summary>
        /// Get2BInvoicelistForApprovalItems
        /// </summary>
        public DataSet Get2BInvoicelistForApprovalItems(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData = 0, int Carry2ADate = 202001)
        {
            // Starts as an empty DataSet, so a failure before getDataSetForQueries returns this
            // empty set rather than null.
            DataSet ds = new DataSet();
            // lstQuery is an instance field, so it is replaced here; otherwise queries left from
            // an earlier call on the same object would run again.
            lstQuery = new Dictionary<string, string>();
            // Builds a yyyyMM period id, moving January to March into the next calendar year.
            // Fyear 2020 with Monthid 2 gives "2021" + "02" = 202102; with Monthid 11 it gives
            // 202011.
            int dateId = Convert.ToInt32((Monthid > 0 && Monthid < 4 ? Fyear + 1 : Fyear) + Monthid.ToString("D2"));
            // Takes the year part of the carry date, e.g. 202001 gives 2020.
            int learedate = Convert.ToInt32(Carry2ADate.ToString().Substring(0, 4));
            // Takes the calendar year of the requested period, e.g. 202102 gives 2021.
            int invoicelastmonth = Convert.ToInt32(dateId.ToString().Substring(0, 4));
            // Stays empty on the None path; on the other path it holds the inline listing query
            // plus any appended range filter.
            string str = "";
            try
            {
                // Plain inward invoices use the stored template, filled with assessee, premises,
                // year and month.
                if (IsISD == (int)Common.InvoiceType.None)
                {
                    string InwardQuery = GSTRDataQueries.GetInward2BInvoiceslistforApprInwardWt;
                    lstQuery.Add(InwardQuery, string.Format(InwardQuery, AsseseeId, Premiseid, Fyear, Monthid));
                }
                else
                {
                    // Other invoice types use an inline query. A value of '-10000' for assessee or
                    // branch turns that filter off, and argument {4} (dateId) is used both for
                    // ReportYear and for the financial year of the bill date. The text is left
                    // open so a report-month range can be appended below.
                    str = string.Format(@"SELECT  * FROM wk_gstr2binvoices BCB
JOIN wk_gstr2binvoices_entityactionstatus ES on ES.Invoiceid=BCB.Id AND ES.Status=82
JOIN assesseeregistration A ON A.AssesseeID=BCB.AssesseeID AND A.PremisesID=BCB.BranchID
WHERE BCB.BillsType = 'InwardSeekingInput'
 AND ('{0}'= '-10000' or BCB.AssesseeId IN ('{0}'))
AND('{1}'= '-10000' OR BCB.BranchId IN ('{1}'))
AND BCB.FinancialYear ='{3}' AND BCB.RECORDMODE != '-1' AND BCB.InvoiceSource NOT IN (44) AND BCB.ReportMonth = '{2}' AND BCB.ReportYear = {4}
AND FN_GetFinancialYearForDate(billdate) = '{4}'
And (date(concat(cast(AM.Year as char(4)),cast(RIGHT(concat('0',cast(AM.MonthNo as char(2)), 2) as date)) >= A.ValidFrom
AND (A.ValidTo = 0 OR CAST(concat(cast(A.ValidTo as char(6)),cast(date_format(
LAST_DAY(concat(cast(A.ValidTo as char(6)),cast(RIGHT(concat('0',cast('{3}' as char(2)), 2) as date)) ) ),'%d') as char(2))) as date
) <= CAST(concat(cast(AM.Year as char(4)),cast(RIGHT(concat('0',cast(AM.MonthNo as char(2)), 2) as date))"
            , AsseseeId, Premiseid, Monthid, Fyear, dateId);
                }
                // For 2020 only the October to March months get carry-forward queries; later years
                // are handled in the else branch.
                if (IsISD == (int)Common.InvoiceType.None && Fyear >= 2020)
                {
                    if ((Monthid < 4 || Monthid > 9) || Fyear > 2020)
                    {
                        if (Fyear == 2020)
                        {
                            if (Monthid > 9)
                            {
                                // October to December 2020 adds both the carry-forward data query
                                // and its table query, under different keys.
                                string InwardInvCarryQuery = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataWt;
                                lstQuery.Add(InwardInvCarryQuery, string.Format(InwardInvCarryQuery, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                                string InwardInvCarryPreQuery = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataTableWt;
                                lstQuery.Add(InwardInvCarryPreQuery, string.Format(InwardInvCarryPreQuery, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                            }
                            else if(Monthid < 4)
                            {
                                // January to March 2020 adds only the table query.
                                string InwardInvCarryPreQueryTable = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataTableWt;
                                lstQuery.Add(InwardInvCarryPreQueryTable, string.Format(InwardInvCarryPreQueryTable, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                            }
                        }
                        else
                        {
                            if (Monthid > 3 && Monthid < 10)
                            {
                                // For years after 2020, April to September months add the previous
                                // year's carry-forward, formatted with Fyear - 1 only.
                                string InwardInvCarryPreYearQuery = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataPreYearWt;
                                lstQuery.Add(InwardInvCarryPreYearQuery, string.Format(InwardInvCarryPreYearQuery, AsseseeId, Premiseid, (Fyear - 1)));
                                if (Monthid > 9)
                                {
                                    string InwardInvCarryPreYearMonthQuery = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataPreYearMonthWt;
                                    lstQuery.Add(GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataWt, string.Format(InwardInvCarryPreYearMonthQuery, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                                }
                            }
                            // The month text comes from the MonthWt template but is stored under
                            // the TableWt key, so results keyed by that template name hold this
                            // month-based query.
                            if (Monthid > 9)
                            {
                                string InwardInvCarryQueryYearMonth = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataMonthWt;
                                lstQuery.Add(GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataTableWt, string.Format(InwardInvCarryQueryYearMonth, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                            }
                            else if (Monthid < 4)
                            {
                                string InwardInvCarryQueryMonth = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataMonthWt;
                                lstQuery.Add(GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataTableWt, string.Format(InwardInvCarryQueryMonth, AsseseeId, Premiseid, Fyear, Monthid, Fyear));
                            }
                        }
                    }
                }
                if (IsISD == (int)Common.InvoiceType.None && Fyear <= 2019)
                {
                    // Adds the pre-2020 carry-forward for October to March; Fyear cannot equal
                    // 2020 inside this block, so only the month test decides.
                    if (Monthid < 4 || Fyear == 2020 || Monthid > 9)
                    {
                        string InwardInvBeforeCarryQuery = GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataBeforeWt;
                        lstQuery.Add(InwardInvBeforeCarryQuery, string.Format(InwardInvBeforeCarryQuery, AsseseeId, Premiseid, Fyear));
                    }
                }
                if (IsISD != (int)Common.InvoiceType.None)
                {
                    // The range filter is added only when Carry2AData is 0 and the requested
                    // period is after the carry date.
                    if (Carry2AData == 0 && dateId > Carry2ADate)
                    {
                        if (Monthid > 3 && Monthid < 10)
                        {
                            // When the period's year is not after the carry year, the range starts
                            // at the carry date and the previous year's carry query is added.
                            // Fyear 2021, Monthid 5, Carry2ADate 202001 gives 2021 > 2020, so the
                            // else branch runs and the range starts at 202004.
                            if (invoicelastmonth <= learedate)
                            {
                                // "@Fyear" is written literally into the SQL text; it is not a
                                // .NET format placeholder.
                                str += " AND (BCB.FinancialYear = @Fyear-1 AND BCB.ReportMonth >= " + Carry2ADate + " OR BCB.FinancialYear = @Fyear AND BCB.ReportMonth <= " + dateId + " )";
                                string invcarryquery2 = GSTRDataQueries.GetInwardInvoiceslistByROIwithfilterscarryit;
                                lstQuery.Add(invcarryquery2, string.Format(invcarryquery2, AsseseeId, Premiseid, Fyear - 1));
                            }
                            else
                            {
                                str += " AND (BCB.FinancialYear = @Fyear-1 AND BCB.ReportMonth >= " + Convert.ToInt32((Fyear - 1) + "04") + " OR BCB.FinancialYear = @Fyear AND BCB.ReportMonth <= " + dateId + " )";
                            }
                        }
                        else if(invoicelastmonth <= learedate && Monthid < 4)
                        {
                            str += " AND (BCB.FinancialYear = @Fyear-1 AND BCB.ReportMonth >= " + Carry2ADate + " OR BCB.FinancialYear = @Fyear AND BCB.ReportMonth <= " + dateId + " )";
                        }
                        else
                        {
                            // Remaining cases start at April of Fyear. Fyear 2021 with Monthid 11
                            // gives a range of 202104 to 202111.
                            str += " AND (BCB.FinancialYear = @Fyear-1 AND BCB.ReportMonth >= " + Convert.ToInt32(Fyear + "04") + " OR BCB.FinancialYear = @Fyear AND BCB.ReportMonth <= " + dateId + " )";
                        }

                    }
                    // Reuses the None-path key; the two branches never run in the same call, so
                    // the key cannot repeat.
                    lstQuery.Add(GSTRDataQueries.GetInward2BInvoiceslistforApprInwardWt, str);
                }
                if (IsISD != (int)Common.InvoiceType.InwardSeekingInput && Fyear == 2020)
                {
                    if (Monthid > 3 && Monthid <= 9)
                    {
                        string InwardInvCarryQuery = GSTRDataQueries.GetInwardInvoiceslistByROIwithfilterscarrytotalit;
                        // Monthid - 3 turns April to September into 1 to 6, counted from the start
                        // of the financial year. This adds under the carrytotalit key, so it does
                        // not clash with the carryit key added above.
                        lstQuery.Add(InwardInvCarryQuery, string.Format(InwardInvCarryQuery, AsseseeId, Premiseid, Fyear, (Monthid - 3), (Monthid - 3)));
                    }
                    else if (Monthid >= 10 && Monthid <= 12)
                    {
                        // October to December 2020 adds the carryit query with only the year. The
                        // carryit key at the ISD step is reached only for April to September, so
                        // the two cannot meet.
                        string InwardInvCarryQuery = GSTRDataQueries.GetInwardInvoiceslistByROIwithfilterscarryit;
                        lstQuery.Add(InwardInvCarryQuery, string.Format(InwardInvCarryQuery, AsseseeId, Premiseid, Fyear));
                    }
                }
                // Runs every collected query as one batch and passes webexception by reference.
                ds = getDataSetForQueries(lstQuery, ref webexception);
                ActLog.WriteToFile(BrasatiaError, "Success");
            }
            catch (Exception ex)
            {
                // Swallowed failures leave only the log entries and the DataSet returned below as
                // signs of the error.
                ActLog.WriteToFile(BrasatiaError, "Fail");
                ActLog.WriteErrorLog(BrasatiaError, ErrorTable.GetSqlError(ex));
            }
            return ds;
        }
        #endregion
        }
    #endregion
    }
