/*
 * Builds a set of SQL texts for a GSTR-2B debit/credit monthly comparison, then runs them all in
 * one call and returns the resulting DataSet. The texts are stored-procedure calls and inline
 * SELECTs over the 2B raw data and the purchase-transaction tables. Each text is stored in the
 * shared lstQuery dictionary under a LstStoreProcedure name, and a later assignment to the same
 * key replaces an earlier one. Which entries are added depends on IsISD (0, the ISD invoice type,
 * or any other value), the financial year, the month and the Carry2BData flag. On the IsISD = 0
 * path, two procedure calls are started as open prefixes and are kept only once a yyyyMM
 * invoice-date range ending in ";" has been appended. Failures inside the try block are logged and
 * not rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Gathers the comparison queries for one assessee, premise, financial year and month, and
        /// returns whatever DataSet Get_Month_Comparision_2BRecords produces for them. Any nonzero
        /// Carry2BData skips every date-range and ISD-specific branch, so fewer entries are sent.
        /// Carry2BDate affects only the IsISD = 0 path: it is compared with the period end to
        /// decide whether a date range is added. webexception is handed on by reference to the
        /// retrieval call and is not set in this method.
        /// </summary>
        public DataSet Get2BDrCrListMonthlyComparision(Double AssesseeId,
                                                        Double PremiseId,
                                                        int Fyear,
                                                        int Monthid,
                                                        int IsISD,
                                                        ref WebtelException.WebtelException webexception,
                                                        int Carry2BData = 0,
                                                        int Carry2BDate = 0
                                                        )
        {
            // Created before the try block, so the caller still gets an empty DataSet when
            // anything fails before the retrieval call returns.
            DataSet dtReturn = new DataSet();
            // lstQuery is instance state, not a local, so it is replaced with a fresh dictionary
            // on each call. That stops queries from a previous call from leaking into this one.
            lstQuery = new Dictionary<string, string>();
            // Both strings stay empty on the ISD path. On the IsISD = 0 path they hold a
            // procedure-call prefix until a date clause is appended.
            string Inv_StrCondition2BGSTIN = "";
            string Inv_StrCondition2BNoGSTIN = "";
            // Builds the yyyyMM end of the requested period by joining a year with the month
            // padded to two digits. The int + string expression is string concatenation, and
            // Convert.ToInt32 then parses the joined text. The year is Fyear + 1 when Monthid lies
            // in the January..March range, otherwise Fyear. For example, with Fyear 2023, a
            // Monthid of 2 that lies in that range gives "2024" + "02" = 202402, and a Monthid of
            // 7 outside it gives 202307.
            int maxDate = Convert.ToInt32((Monthid >= (int)MonthId.January && Monthid <= (int)MonthId.March ? Fyear + 1 : Fyear) + Monthid.ToString().PadLeft(2, '0'));
            // When Carry2BDate has at least six digits, its first six are taken as a yyyyMM
            // prefix. A shorter value, such as the default of 0, is used as it is.
            int Carry2BFrom = Convert.ToInt32(Carry2BDate.ToString().Length >= 6 ? Carry2BDate.ToString().Substring(0, 6) : Carry2BDate.ToString());
            // Puts the period end in the same six-digit yyyyMM form as Carry2BFrom so the two can
            // be compared at the date-range test. For a normal six-digit maxDate it is the same
            // value. This line and the three above run before the try, so a parse failure or a
            // short value that Substring cannot cut reaches the caller instead of being logged.
            int maxDateFrom = Convert.ToInt32(maxDate.ToString().Substring(0, 6));
            // Everything from here on is guarded. Any exception is logged in the catch, and the
            // method then returns without rethrowing.
            try
            {
                // Only the exact ISD value takes this branch. Every other IsISD value builds the
                // two open prefixes instead, but only IsISD = 0 later completes and registers
                // them.
                if (IsISD == (int)InvoiceType.ISD)
                {
                    // The ISD month-wise call is complete as built, with closing parenthesis and
                    // semicolon. Unlike the prefixes below, it needs no date clause. Its key is
                    // the same one the IsISD = 0 path uses at the end, but the two paths never run
                    // in the same call.
                    lstQuery[LstStoreProcedure.GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION.ToString()] = FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION + "(" +
                                                                                                                AssesseeId + "," +
                                                                                                                PremiseId + "," +
                                                                                                                Fyear + "," +
                                                                                                                Monthid + ",@SkipPeriod);";
                }
                else
                {
                    // The GSTIN prefix is left unterminated on purpose. It receives AssesseeId,
                    // PremiseId, Monthid and the yyyyMM period end, but no Fyear. A date clause is
                    // appended to it further down.
                    Inv_StrCondition2BGSTIN = FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION_GSTIN + "(" +
                                                        AssesseeId + "," +
                                                        PremiseId + "," +
                                                        Monthid + "," +
                                                        maxDate;

                    // The no-GSTIN prefix takes one argument fewer than the GSTIN one: no Monthid,
                    // only the assessee, the premise and the period end.
                    Inv_StrCondition2BNoGSTIN = FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION + "(" +
                                                        AssesseeId + "," +
                                                        PremiseId + "," +
                                                        maxDate;
                }
                // The summary entry is registered for every IsISD value. On the ISD path for years
                // up to 2017 it can be replaced further down by a different procedure call under
                // the same key.
                lstQuery[LstStoreProcedure.GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION.ToString()] = FENMEROConstants.Proc_GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION + "(" +
                                                                                                        AssesseeId + "," +
                                                                                                        PremiseId + "," +
                                                                                                        Fyear + ",@SkipPeriod);";

                // Only an IsISD of exactly 0 receives date ranges. For any other non-ISD value,
                // the prefixes built above are never completed, so the ";" checks at the end never
                // register them.
                if (IsISD == 0)
                {
                    // With Carry2BData set, no clause is appended, so both prefixed queries are
                    // dropped at the end. For IsISD = 0 that leaves the summary and DR GSTIN
                    // entries, plus any 2017 entry added by the block below.
                    if (Carry2BData == 0)
                    {
                        // With the default Carry2BDate of 0, Carry2BFrom is 0, so any positive
                        // period end passes this test. If the yyyyMM of Carry2BDate is at or after
                        // the period end, no range is added, and the two prefixed queries are left
                        // out of the request.
                        if (maxDateFrom > Carry2BFrom)
                        {
                            // For January to March, maxDate already carries year Fyear + 1, so the
                            // lower bound below is chosen separately from that of the other
                            // months.
                            if (Monthid >= (int)MonthId.January &&
                                Monthid <= (int)MonthId.March)
                            {
                                if (maxDateFrom <= Carry2BFrom)
                                {
                                    Inv_StrCondition2BGSTIN += " AND PT.invoicedate >= '" +
                                                                    Carry2BDate + "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";

                                    Inv_StrCondition2BNoGSTIN += " AND PT.invoicedate >= '" +
                                                                    Carry2BDate + "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";

                                    lstQuery[LstStoreProcedure.GSTR2B_CR_NOGSTIN_COMPARISION.ToString()] =
                                    FENMEROConstants.PROC_GSTR2B_CR_LIST_MISSING_PURTRAN_MONTH + "(" +
                                    AssesseeId + "," +
                                    PremiseId + "," +
                                    (Fyear - 1) + ",@SkipPeriod);";
                                }
                                else
                                {
                                    // The lower bound is April of the year before Fyear, written
                                    // as a quoted yyyyMM text. For example, Fyear 2023 gives
                                    // invoice dates from '202204' up to the quoted maxDate.
                                    Inv_StrCondition2BGSTIN += " AND PT.invoicedate >= '" +
                                                                        (Fyear - 1) +
                                                                        "04" +
                                                                        "' AND " +
                                                                        " PT.invoicedate <= '" +
                                                                        maxDate + "';";

                                    // Appends the same range as the GSTIN text, so both procedure
                                    // calls cover identical invoice dates.
                                    Inv_StrCondition2BNoGSTIN += " AND PT.invoicedate >= '" +
                                                                        (Fyear - 1) +
                                                                        "04" +
                                                                        "' AND " +
                                                                        " PT.invoicedate <= '" +
                                                                        maxDate + "';";
                                }
                            }
                            else if (maxDateFrom <= Carry2BFrom &&
                                    Monthid < (int)MonthId.April)
                            {
                                Inv_StrCondition2BGSTIN += " AND PT.invoicedate >= '" +
                                                                    Carry2BDate + "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";

                                Inv_StrCondition2BNoGSTIN += " AND PT.invoicedate >= '" +
                                                                    Carry2BDate + "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";
                            }
                            else
                            {
                                // Months outside January to March start the range at April of
                                // Fyear. For example, Fyear 2023 with a period end of 202307 gives
                                // '202304' to '202307'.
                                Inv_StrCondition2BGSTIN += " AND PT.invoicedate >= '" +
                                                                    Fyear +
                                                                    "04" +
                                                                    "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";

                                // Mirrors the GSTIN range so that the GSTIN and no-GSTIN results
                                // span the same months.
                                Inv_StrCondition2BNoGSTIN += " AND PT.invoicedate >= '" +
                                                                    Fyear +
                                                                    "04" +
                                                                    "' AND " +
                                                                    " PT.invoicedate <= '" +
                                                                    maxDate + "';";
                            }
                        }
                    }
                }
                else if (IsISD == (int)InvoiceType.ISD && Fyear >= 2017 &&
                         (Monthid < (int)MonthId.April || Monthid > (int)MonthId.December || Fyear > 2018))
                {
                    if (Carry2BData == 0)
                    {
                        // For 2017 the entries depend only on where Monthid falls. No
                        // previous-year query is built in this case.
                        if (Fyear == 2017)
                        {
                            // Above September, two queries are registered: the 2B raw records
                            // under the HAVINGGSTIN key and the Tally purchase rows under the
                            // GSTIN key.
                            if (Monthid > (int)MonthId.September)
                            {
                                // Reads distinct invoice rows from gstr_2b_raw and leaves out rows
                                // flagged 'External'. TotalTax is the sum of the taxable value,
                                // IGST, CGST, SGST and cess, with each null taken as 0, rounded to
                                // two places. Download months are bounded below by Monthid and
                                // above by Fyear as text, and the @SkipPeriod token sits just
                                // before the final semicolon.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_HAVINGGSTIN_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                                    " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                                    "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                                    "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                                    "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                                    "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                                    "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                                    "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                                    "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                                    " AND g3b.2b_fyear='" + Fyear + "' AND g3b.Downoad_Month >= " + Monthid +
                                                                                                                    " AND g3b.Downoad_Month <= '" + Fyear.ToString() + "'@SkipPeriod;";
                                // Reads tb_partran_missing_gst2b rows with SupplierID 0 and
                                // DataSource 'Tally'. Because of that filter, the CASE always
                                // takes UnSupplierGSTIN. Credit Note and Debit Note vouchers are
                                // both labelled 'Credit Note', and any other voucher type is
                                // labelled 'Bill of Supply'. Rows are summed per InvoiceNo and
                                // PARTICULARS. This text carries no @SkipPeriod token.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_GSTIN_COMPARISION.ToString()] = "SELECT DISTINCT  If(VCHTYPE='Credit Note' OR VCHTYPE='Debit Note','Credit Note','Bill of Supply')InvoiceType,PT.InvoiceNo,PT.InvoiceDate," +
                                                                                                        "(Case when PT.SupplierID =0 then  UnSupplierGSTIN Else SupplierGSTIN End)SupplierGSTIN,PARTICULARS CustomerName,'No' AS Reverse_Charge,SUM(PT.IGST_Tax) AS Tot_IGST,IFNULL(SUM(PT.CGST_Tax),0) AS Tot_CGST,IFNULL(SUM(PT.SGST_Tax),0) AS Tot_SGST,SUM(PT.VATCAPVAL) AS VATVAL," +
                                                                                                        "SUM(Round(PT.Assessable_Amt,2))+Round(SUM(PT.VATCAPVAL),2) Total_taxable_amt,SUM(Round(PT.Assessable_Amt,2)+PT.IGST_Tax+IFNULL(PT.CGST_Tax,0)+IFNULL(PT.SGST_Tax,0)+PT.VATCAPVAL +IFNULL(PT.CESS_Tax,0))Total_tax_including_cess,SUM(IFNULL(PT.CESS_Tax,0))CESS_Tax,AssesseeID,PremiseId " +
                                                                                                        "From tb_partran_missing_gst2b PT WHERE PT.SupplierID=0 AND DataSource='Tally' AND PT.AssesseeId=" + AssesseeId + " AND PT.PremiseId=" + PremiseId +
                                                                                                        " AND PT.FIY='" + Fyear + "' and PT.Download_Month >=" + Monthid + " and PT.Download_Month <=" + Fyear.ToString() + " " +
                                                                                                        "GROUP BY InvoiceNo,PARTICULARS ORDER BY InvoiceDate;";
                            }
                            else if (Monthid < (int)MonthId.January)
                            {
                                // Below January, the GSTIN key gets the 2B raw query instead of
                                // the Tally purchase query, and no HAVINGGSTIN entry is added for
                                // 2017.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_GSTIN_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                        " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                        "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                        "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                        "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                        "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                        "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                        " AND g3b.2b_fyear='" + Fyear + "' AND g3b.Downoad_Month >= " + Monthid +
                                                                                                        " AND g3b.Downoad_Month <= '" + Fyear.ToString() + "'@SkipPeriod;";
                            }
                        }
                        else
                        {
                            // For years after 2017, months strictly between September and January
                            // also pull the previous year's 2B data and the remaining-records
                            // procedure for that year.
                            if (Monthid > (int)MonthId.September && Monthid < (int)MonthId.January)
                            {
                                // The previous year's 2B records are filtered only by 2b_fyear =
                                // Fyear - 1, with no month bound. That whole year is returned
                                // under its own key.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_HAVINGGSTIN_LAST_YEAR_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                                        " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                                        "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                                        "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                                        "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                                        "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                                        "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                                        " AND g3b.2b_fyear='" + (Fyear - 1) + "'@SkipPeriod;";

                                // Calls the remaining-records procedure for Fyear - 1 with the
                                // source 'Partran' and two literal 1 arguments. The result is kept
                                // under the REMAINING_DRCR key, apart from the current-year
                                // entries.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_HAVINGGSTIN_COMPARISION_REMAINING_DRCR.ToString()] = FENMEROConstants.Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION_REMAINING + "(" +
                                                                                                                            AssesseeId + "," +
                                                                                                                            PremiseId + "," +
                                                                                                                            (Fyear - 1) + ",'" +
                                                                                                                            "Partran',1,1)@SkipPeriod;";

                                // Inside the block above, this adds the current-year 2B records
                                // from Monthid onward under the HAVINGGSTIN key.
                                if (Monthid > (int)MonthId.September)
                                {
                                    lstQuery[LstStoreProcedure.GSTR2B_CR_HAVINGGSTIN_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                                        " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                                        "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                                        "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                                        "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                                        "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                                        "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                                        " AND g3b.2b_fyear='" + Fyear + "' AND g3b.Downoad_Month >= " + Monthid +
                                                                                                                        " AND g3b.Downoad_Month <= '" + Fyear.ToString() + "'@SkipPeriod;";
                                }
                            }
                            // This test is separate from the previous-year block, so it runs for
                            // every non-2017 year that reaches this branch.
                            if (Monthid > (int)MonthId.September)
                            {
                                // Above September, the GSTIN key holds the current-year 2B raw
                                // query bounded from Monthid.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_GSTIN_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                        " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                        "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                        "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                        "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                        "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                        "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                        " AND g3b.2b_fyear='" + Fyear + "' AND g3b.Downoad_Month >= " + Monthid +
                                                                                                        " AND g3b.Downoad_Month <= '" + Fyear.ToString() + "'@SkipPeriod;";
                            }
                            else if (Monthid < (int)MonthId.January)
                            {
                                // Below January, the same 2B raw text is registered under the
                                // GSTIN key, so both month ranges get an identical query.
                                lstQuery[LstStoreProcedure.GSTR2B_CR_GSTIN_COMPARISION.ToString()] = "SELECT DISTINCT IFNULL(G3B.InvoiceNo,'') InvoiceNo,G3B.InvoiceDate,UPPER(G3B.SupplierGSTIN)SupplierGSTIN," +
                                                                                                        " IFNULL(G3B.Supply_Attract_Reverse_Charge,'')Supply_Attract_Reverse_Charge,IFNULL(G3B.InvoiceType,'')InvoiceType," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0)+ IFNULL(G3B.IGST_Amt,0)+ IFNULL(G3B.CGST_Amt,0)+IFNULL(G3B.SGST_Amt,0)+ IFNULL(G3B.Cess_Amt,0),2)TotalTax," +
                                                                                                        "Round(IFNULL(G3B.Taxable_Value,0),2)Taxable_Value," +
                                                                                                        "Round(IFNULL(G3B.IGST_Amt,0),2)Tot_IGST,ROUND(IFNULL(G3B.CGST_Amt,0),2) Tot_CGST," +
                                                                                                        "Round(IFNULL(G3B.SGST_Amt,0),2) Tot_SGST,Round(IFNULL(G3B.Cess_Amt,0),2) AS Tot_CESS,AssesseeId,PremiseId,FYear," +
                                                                                                        "GST2B_CR_Missing_Id,2B_Fyear,Downoad_Month,Download_Quarter FROM gstr_2b_raw g3b " +
                                                                                                        "WHERE g3b.premiseid=g3b.premiseid And g3b.data_source_flag <> 'External' And " +
                                                                                                        "g3b.assesseeid = " + AssesseeId + " AND g3b.premiseid = " + PremiseId +
                                                                                                        " AND g3b.2b_fyear='" + Fyear + "' AND g3b.Downoad_Month >= " + Monthid +
                                                                                                        " AND g3b.Downoad_Month <= '" + Fyear.ToString() + "'@SkipPeriod;";
                            }
                        }
                    }
                }
                else if (IsISD == (int)InvoiceType.ISD && Fyear <= 2017)
                {
                    // Reached for ISD when Fyear is below 2017, or when Fyear is 2017 with Monthid
                    // from April through December, which fails the month test of the branch above.
                    // For 2017 this condition always passes. Earlier years also need a month
                    // outside April..December.
                    if (Fyear == 2017 || Monthid < (int)MonthId.April || Monthid > (int)MonthId.December)
                    {
                        if (Carry2BData == 0)
                        {
                            // Replaces the summary entry under its existing key, so the summary
                            // procedure is not sent in this case. The having-GSTIN procedure for
                            // Fyear is sent in its place.
                            lstQuery[LstStoreProcedure.GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION.ToString()] = FENMEROConstants.Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION + "(" +
                                                                                                                    AssesseeId + "," +
                                                                                                                    PremiseId + "," +
                                                                                                                    Fyear + ",@SkipPeriod);";
                        }
                    }
                }

                // Runs independently of the chain above. It applies to every non-ISD value,
                // including values other than 0, and only when Fyear is 2017.
                if (IsISD != (int)InvoiceType.ISD && Fyear == 2017)
                {
                    // Admits a Monthid above August and up to September.
                    if (Monthid > (int)MonthId.August && Monthid <= (int)MonthId.September)
                    {
                        // Passes Monthid - 1 twice after Fyear. For example, a Monthid of 9 is
                        // sent as 2017, 8, 8.
                        lstQuery[LstStoreProcedure.GSTR2B_CR_NOGSTIN_COMPARISION.ToString()] = FENMEROConstants.Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION + "(" +
                                                                                                AssesseeId + "," +
                                                                                                PremiseId + "," +
                                                                                                Fyear + "," +
                                                                                                (Monthid - 1) + "," +
                                                                                                (Monthid - 1) + ",@SkipPeriod);";
                    }
                    else if (Monthid >= (int)MonthId.January && Monthid <= (int)MonthId.March)
                    {
                        // For January to March of 2017, the no-GSTIN key holds the
                        // missing-purchase-transaction list for Fyear 2017.
                        lstQuery[LstStoreProcedure.GSTR2B_CR_NOGSTIN_COMPARISION.ToString()] = FENMEROConstants.PROC_GSTR2B_CR_LIST_MISSING_PURTRAN_MONTH + "(" +
                                                                                                AssesseeId + "," +
                                                                                                PremiseId + "," +
                                                                                                Fyear + ",@SkipPeriod);";
                    }
                }

                // Completes the IsISD = 0 request by registering the two prefixes, if they were
                // completed, and the DR GSTIN call.
                if (IsISD == 0)
                {
                    // A trailing ";" shows that a date clause was appended. Without one, the open
                    // prefix is left out rather than sent unfinished.
                    if (Inv_StrCondition2BGSTIN.EndsWith(";"))
                        lstQuery[LstStoreProcedure.GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION.ToString()] = Inv_StrCondition2BGSTIN;

                    // The no-GSTIN text goes under the DR no-GSTIN key, separate from the CR
                    // no-GSTIN key set for 2017.
                    if (Inv_StrCondition2BNoGSTIN.EndsWith(";"))
                        lstQuery[LstStoreProcedure.GSTR2B_DR_NOGSTIN_COMPARISION.ToString()] = Inv_StrCondition2BNoGSTIN;

                    // Added for every IsISD = 0 call, whatever Carry2BData or the dates are. Fyear
                    // is passed twice around the 'Partran' source.
                    lstQuery[LstStoreProcedure.GSTR2B_DR_GSTIN_COMPARISION.ToString()] = FENMEROConstants.PROC_GSTR2B_DR_GSTIN_COMPARISION + "(" +
                                                                                        AssesseeId + "," +
                                                                                        PremiseId + "," +
                                                                                        Fyear + ",'Partran'," + Fyear + ",@SkipPeriod);";
                }

                // Sends every collected entry in one call. The queries still carry the @SkipPeriod
                // token, because this method never fills it in. dtReturn is reassigned only if
                // this call returns.
                dtReturn = this.Get_Month_Comparision_2BRecords(lstQuery,
                                                                ref webexception);
                // "Success" is logged only after the retrieval call has returned without throwing.
                WebtelError.LogAction("Success");
            }
            catch (Exception ex)
            {
                // The exception is not rethrown: "Fail" is logged, and the caller gets a DataSet
                // rather than an error.
                WebtelError.LogAction("Fail");
                // The exception is passed to LogHandler.FormateException, and its result is
                // written to the error log. webexception is not touched here.
                WebtelError.LogError(LogHandler.FormateException(ex));
            }
            // Returns the retrieved DataSet, or the empty one from the start when an exception
            // occurred before retrieval finished.
            return dtReturn;
        }
    }
}
