/*
 * Builds SQL text for supplier-wise summaries of debit and credit notes from submit2b_part2,
 * adding Carry2GSTR_2B_Part2List or OutwardLiabilityHeader where a case calls for them. Each
 * method first replaces the class's shared lstQuery dictionary. It then fills the dictionary with
 * one query per key, chosen by the ISD flag, financial year and month, and passes the whole
 * dictionary to A_DataAccess.ExecuteDataSet in a single call. Get2BDrCrlistForApprovalItems picks
 * month windows from the year and month. Get2B_SettledInvoices matches notes back to earlier
 * outward documents and filters parties by ApplicationRegistration_DALC.GlobalPartyLevel. Errors
 * are logged and not rethrown, so the caller gets whichever DataSet was last assigned.
 */
using System;
using System.Data;

using System.Collections.Generic;

using BrasatiaException;
using GSTUtility;


namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        #region Get 2B Dr<Dr Notes Awaiting Approval>
        /// <summary>
        /// Returns note summaries for one assessee, premise, financial year and month, grouped by
        /// supplier and note type. Only Post Sale Discount credit notes and all debit notes are
        /// counted. IsISD 0 builds the normal summary with an optional month window. IsISD 1 builds
        /// the ISD queries. The Fyear 2017 carry query is added for any value other than 1.
        /// Carry2ADate is compared as a six-digit year-month, and a nonzero Carry2AData leaves the
        /// month window off.
        /// </summary>
        public DataSet Get2BDrCrlistForApprovalItems(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData = 0, int Carry2ADate = 202001)
        {
            DataSet lstOutward = new DataSet();
            // A fresh dictionary on every call, so keys set by an earlier call on this instance,
            // such as QC2Ainvoices or the ISD keys, are not sent again with this batch.
            lstQuery = new Dictionary<string, string>();
            // Months 4 to 6 move into the next calendar year and all other months keep Fyear, then
            // the month is zero-padded. Fyear 2020 with Monthid 5 gives 202105, and with Monthid 8
            // gives 202008. This value caps strMonth on the normal path and ends every month
            // window below.
            int intMonthToCompareFyear = CommonMethods.ConvetTo<int>((Monthid > 3 && Monthid < 7 ? Fyear + 1 : Fyear) + Monthid.ToString().PadLeft(2, '0'));
            // Appends day 01 to the carry year-month, so the default 202001 becomes 20200101,
            // matching the eight-digit form of the next value.
            int intCarry2ADate = CommonMethods.ConvetTo<int>(Carry2ADate + "01");
            // Appends day 31 to the derived year-month, so 202008 becomes 20200831. Compared with
            // intCarry2ADate, it is at or below it only when the derived month is strictly earlier
            // than the carry month.
            int intMonthtoComparecarry = CommonMethods.ConvetTo<int>(intMonthToCompareFyear + "31");
            string strQuery = "";
            try
            {
                // The ISD path stores its base summary immediately. The normal path keeps its text
                // in strQuery so that a month window can still be appended before the grouping.
                if (IsISD == 1)
                {
                    // Has no strMonth cap and no column aliases. This entry stays in the batch
                    // next to whichever ISD keys the later branch adds.
                    lstQuery["QGet2BSummarycrDrNote"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                      "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                      " and PREMISEID=" + PremiseId +
                                      " and FinancialYear=" + Fyear +
                                      " and monthid=" + Monthid +
                                      " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                }
                else
                {
                    // The table is aliased as A because the month window below refers to
                    // A.MonthID. The strMonth cap uses the derived year-month, so Fyear 2020 with
                    // Monthid 5 keeps rows whose strMonth is up to 202105.
                    strQuery = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 A where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid=" + Monthid +
                            " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth<=" + intMonthToCompareFyear;
                }
                // Only IsISD 0 stores strQuery. For any value other than 0 or 1, the text built
                // above is dropped, and only the Fyear 2017 carry query can still be added.
                if (IsISD == 0)
                {//NORMAL DATA
                    // A window is added only when carry data is not requested and the derived
                    // year-month is after Carry2ADate. With the default 202001, Fyear 2019 and
                    // Monthid 8 give 201908 and add nothing, while Fyear 2020 and Monthid 8 give
                    // 202008 and continue.
                    if (Carry2AData == 0 && intMonthToCompareFyear > Carry2ADate)
                    {//DC NOTE
                        // Months 7 to 11 take a window that starts at July of the previous year,
                        // unless the derived month is before the carry month.
                        if (Monthid > 6 && Monthid < 12)
                        {
                            if (intMonthtoComparecarry <= intCarry2ADate)
                            {
                                // The window runs from the carry year-month to the derived
                                // year-month. The previous financial year's carry rows with ACTION
                                // 'For Approval' are queued under QC2Ainvoices as a separate
                                // query.
                                strQuery = strQuery + " and A.MonthID between " + Carry2ADate + " and " + intMonthToCompareFyear + "";
                                //2: Include Carry to GSTR 2B
                                lstQuery["QC2Ainvoices"] = " (Select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                       "from Carry2GSTR_2B_Part2List where ASSESSEEID =" + AssesseeId + " and PREMISEID=" + PremiseId + " and FinancialYear=" + (Fyear - 1) + " and ACTION='For Approval' )";
                            }
                            else
                            {
                                // Fyear 2020 with Monthid 8 gives MonthID between 201907 and
                                // 202008.
                                strQuery = strQuery + " and A.MonthID between " + CommonMethods.ConvetTo<int>((Fyear - 1) + "07") + " and " + intMonthToCompareFyear + "";
                            }
                        }
                        else if (intMonthtoComparecarry <= intCarry2ADate && Monthid < 13)
                        {
                            // Months outside 7 to 11 but below 13, whose derived month is before
                            // the carry month, start the window at Carry2ADate itself.
                            strQuery = strQuery + " and A.MonthID between " + Carry2ADate + " and " + intMonthToCompareFyear + "";
                        }
                        else
                        {
                            // The remaining case starts at July of Fyear. Fyear 2020 with Monthid
                            // 12 gives MonthID between 202007 and 202012.
                            strQuery = strQuery + " and A.MonthID between " + CommonMethods.ConvetTo<int>(Fyear + "07") + " and " + intMonthToCompareFyear + "";
                        }
                    }
                    // The grouping is appended last so that any month window lands inside the
                    // WHERE clause.
                    lstQuery["QGet2BSummarycrDrNote"] = strQuery + " group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                }
                else if (IsISD == 1 && Fyear >= 2017)
                {
                    //ADD ISD
                    if (!(Monthid >= 4 && Monthid <= 6 && Fyear <= 2018))
                    {
                        // ISD queries need Fyear 2017 or later, and months 4 to 6 of 2018 or
                        // earlier were skipped just above. Fyear 2019 has its own split. Months
                        // after 9 produce two queries over later months. Months below 7 query up
                        // to and including Monthid. Months 7 to 9 add no ISD key.
                        if (Fyear == 2019)
                        {
                            if (Monthid > 9)
                            {
                                // strMonth is compared as text with the quoted year, so for 2019
                                // the test reads strMonth>='2019'. The companion query under
                                // QGet2BISDSummary uses the same month range with
                                // strMonth<='2019'.
                                lstQuery["QGet2BISDNextYear"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid>" + Monthid +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth>='" + Fyear +
                                     "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                                lstQuery["QGet2BISDSummary"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid>" + Monthid +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth<='" + Fyear +
                                     "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                            }
                            else if (Monthid < 7)
                            {
                                // Takes months up to and including Monthid whose strMonth equals
                                // the quoted year.
                                lstQuery["QGet2BISDSummary"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid<=" + Monthid +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth='" + Fyear +
                                     "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                            }
                        }
                        else
                        {
                            // For years other than 2019, months 10 to 12 pull the whole previous
                            // financial year under QGet2BISDPrevYear. They also pull months from
                            // Monthid on, with strMonth past the quoted year, under
                            // QGet2BISDNextYear.
                            if (Monthid > 9 && Monthid < 13)
                            {
                                lstQuery["QGet2BISDPrevYear"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + (Fyear - 1) +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                                if (Monthid > 9)
                                {
                                    lstQuery["QGet2BISDNextYear"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                         "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                         " and PREMISEID=" + PremiseId +
                                         " and FinancialYear=" + Fyear +
                                         " and monthid>=" + Monthid +
                                         " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth>'" + Fyear +
                                         "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                                }
                            }
                            // On this path QGet2BISDSummary is always set. Months after 6 take
                            // Monthid onward and months up to 6 take the months before Monthid,
                            // both with strMonth equal to the quoted year.
                            if (Monthid > 6)
                            {
                                lstQuery["QGet2BISDSummary"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid>=" + Monthid +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth='" + Fyear +
                                     "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                            }
                            else if (Monthid < 7)
                            {
                                lstQuery["QGet2BISDSummary"] = "select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from submit2b_part2 where ASSESSEEID =" + AssesseeId +
                                     " and PREMISEID=" + PremiseId +
                                     " and FinancialYear=" + Fyear +
                                     " and monthid<" + Monthid +
                                     " and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or  NOTETYPE='D Debit Note') and strMonth='" + Fyear +
                                     "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE";
                            }
                        }
                    }
                }


                // Fyear 2017 adds a carry query for any call whose IsISD is not 1, regardless of
                // Carry2AData. Assigning through the indexer replaces a QC2Ainvoices entry set
                // earlier in this call.
                if (IsISD != 1 && Fyear == 2017)
                {
                    if (Monthid > 6 && Monthid <= 9)
                    {
                        // The window is the three months before Monthid, written by prefixing
                        // 20170. Monthid 8 gives '201705' to '201707', and Monthid 7 gives
                        // '201704' to '201706'. The prefix relies on Monthid - 1 being a single
                        // digit, which holds for 7 to 9.
                        lstQuery["QC2Ainvoices"] = " (Select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from Carry2GSTR_2B_Part2List where ASSESSEEID =" + AssesseeId + " and PREMISEID=" + PremiseId + " and FinancialYear=" + (Fyear) + " and ACTION='For Approval' and MonthId between  '20170" + (Monthid - 3) + "' and '20170" + (Monthid - 1) + "' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE)";
                    }
                    else if (Monthid >= 10 && Monthid <= 12)
                    {
                        // Months 10 to 12 use the fixed window '201709' to '201712' whatever
                        // Monthid is.
                        lstQuery["QC2Ainvoices"] = " (Select PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE,sum(DOCUMENTVALUE) as TOTVALUE,count(*) as Count " +
                                     "from Carry2GSTR_2B_Part2List where ASSESSEEID =" + AssesseeId + " and PREMISEID=" + PremiseId + " and FinancialYear=" + (Fyear) + " and ACTION='For Approval' and MonthId between  '201709' and '201712' group by PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE)";
                    }
                }


                // No query runs before this point. Every key in lstQuery goes to the data access
                // layer in one call, which also assigns webexception through its out argument.
                lstOutward = A_DataAccess.ExecuteDataSet(this, lstQuery, out webexception);
                BrasatiaError.BrasaTiaLog("Exit ");
            }
            catch (Exception exp)
            {
                // Failures are logged and passed to the handler, not rethrown. If the failure came
                // before ExecuteDataSet returned, the caller gets the empty DataSet created at the
                // top, and webexception keeps the value it came in with.
                BrasatiaError.BrasaTiaLog("Exception Log");
                BrasatiaError.ExceptionHandler(exp.ToString());
            }
            return lstOutward;
        }
        #endregion
        #region Get 2B GET settled Invoices for approval
        /// <summary>
        /// Returns, for one month, notes that point back through InvoiceAmended to an outward
        /// document of the previous year (Qsettled), together with summaries of Post Sale Discount
        /// credit notes and debit notes. Unlike the approval method, every IsISD value other than 0
        /// takes the ISD path here.
        /// </summary>
        public DataSet Get2B_SettledInvoices(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet lstOutward = new DataSet();
            // Replaced on every call so no key from an earlier call on this instance is sent with
            // this batch.
            lstQuery = new Dictionary<string, string>();
            try
            {

                // Both the assessee and non-assessee branches apply the same three premise
                // filters. HO has no party-premise filter, BO limits parties to any premise of the
                // assessee, and every other level limits them to this premise alone. Both branches
                // group by party.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.ASSESSEE)
                {
                    // The level is read from ApplicationRegistration_DALC when the method runs, so
                    // identical arguments can produce different party filters.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case LevelName.HO:
                            // Notes join outward documents on InvoiceAmended = DocumentNumber
                            // within the same assessee. The header year is sent as Fyear-1 in SQL
                            // text, so Fyear 2020 sends 2020-1 and the database compares against
                            // 2019. The two month tests together keep only A.monthid equal to
                            // Monthid. The kept types are INV and BOS, C01 with the two listed
                            // credit reasons, and D03 with the listed debit reason.
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                  "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                  " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                  " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null))" +
                                  " GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";
                            break;
                        case LevelName.BO:
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                 "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                 " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                 " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null))" +
                                  " and B.PartyPremiseID in (select premiseID from metadataPremise where AssesseeID=" + AsseseeId +
                                  ") GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";


                            break;
                        default:
                            // B.premiseid is already fixed to Premiseid, so this subquery also
                            // requires the party's premise to equal Premiseid and to exist in
                            // metadataPremise for this assessee.
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null))" +
                                 " and B.PartyPremiseID in (select premiseID from metadataPremise where AssesseeID=" + AsseseeId +
                                 " and premiseID=" + Premiseid +
                                 ") GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";

                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case LevelName.HO:
                            // TOTVALUE adds document value and the four tax columns per row before
                            // summing. cnt counts rows whose DOCUMENTVALUE is not null.
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                       "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                       " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                       " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null)) GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";
                            break;
                        case LevelName.BO:
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                       "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                       " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                       " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null))" +
                                           " and B.PartyPremiseID in (select premiseID from metadataPremise where AssesseeID=" + AsseseeId +
                                           ") GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";
                            break;
                        default:
                            lstQuery["Qsettled"] = "SELECT B.InvoicetoPartyID as partyid, B.PartyGSTIN as GSTIN, B.PartyPAN as PAN, B.PartyLegalName as NAME, B.PartyTradeName as TradeName, A.NOTETYPE AS NOTETYPE,sum(A.DOCUMENTVALUE) as TaxableValue, sum(A.IGSTPayable) as IGST , sum(A.CGSTPayable) as CGST , sum(A.SGSTPayable) as SGST , sum(A.CompensationcessPayable) as CESS, sum(A.DOCUMENTVALUE+A.IGSTPayable+A.CGSTPayable+A.SGSTPayable+A.CompensationcessPayable) AS TOTVALUE ,Count(A.DOCUMENTVALUE) as cnt " +
                                       "from Submit2B_Part2 A INNER join  OutwardLiabilityHeader B on A.InvoiceAmended=B.DocumentNumber AND A.ASSESSEEID=B.AssesseeID WHERE B.AssesseeID = " + AsseseeId + " AND B.premiseid= " + Premiseid +
                                       " AND B.financialYear=" + Fyear + "-1 and A.FinancialYear=" + Fyear +
                                       " and A.monthid=" + Monthid + " and A.monthid<=" + Monthid + " and A.InvoiceAmended is not null and (A.DocumentType in ('INV','BOS') or (A.DocumentType='C01' and A.REASONFORCREDIT in('Sales Return','Deficiency in services') ) or (A.DocumentType='D03' and A.REASONFORDEBIT in ('Previously not Provided in Invoice') and A.InvoiceAmended is not null))" +
                                           " and B.PartyPremiseID in (select premiseID from metadataPremise where AssesseeID=" + AsseseeId +
                                           " and premiseID=" + Premiseid +
                                           ") GROUP BY B.InvoicetoPartyID, B.PartyGSTIN , B.PartyPAN , B.PartyLegalName , B.PartyTradeName , A.NOTETYPE ";
                            break;
                    }
                }
                // Without ISD, a single summary covers months 1 through Monthid of Fyear. The
                // bracketed month test and the outer month test repeat the same bound.
                if (IsISD == 0)
                {
                    lstQuery["QGet2BSummarycrDrNote"] = "SELECT PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE AS NOTETYPE,sum(DOCUMENTVALUE) as TaxableValue, sum(IGSTPayable) as IGST , sum(CGSTPayable) as CGST , sum(SGSTPayable) as SGST , sum(CompensationcessPayable) as CESS, sum(DOCUMENTVALUE+IGSTPayable+CGSTPayable+SGSTPayable+CompensationcessPayable) AS TOTVALUE ,Count(DOCUMENTVALUE) as cnt " +
                    "from submit2b_part2 where ASSESSEEID =" + AsseseeId +
                    " AND PREMISEID=" + Premiseid +
                    " and FinancialYear=" + Fyear +
                    " and (FinancialYear=" + Fyear +
                    " and monthid<=" + Monthid +
                    ") and monthid<=" + Monthid + " AND NOTETYPE !='C03Others' and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or NOTETYPE='D Debit Note') GROUP BY PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE ";
                }
                else
                {
                    // With ISD, the year splits at Monthid. This query keeps the months before it,
                    // because the stricter inner test wins. QGet2BSummaryISD below keeps Monthid
                    // and every later month, so each month of Fyear falls in exactly one of the
                    // two.
                    lstQuery["QGet2BSummarycrDrNote"] = "SELECT PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE AS NOTETYPE,sum(DOCUMENTVALUE) as TaxableValue, sum(IGSTPayable) as IGST , sum(CGSTPayable) as CGST , sum(SGSTPayable) as SGST , sum(CompensationcessPayable) as CESS, sum(DOCUMENTVALUE+IGSTPayable+CGSTPayable+SGSTPayable+CompensationcessPayable) AS TOTVALUE ,Count(DOCUMENTVALUE) as cnt " +
                    "from submit2b_part2 where ASSESSEEID =" + AsseseeId +
                    " AND PREMISEID=" + Premiseid +
                    " and FinancialYear=" + Fyear +
                    " and (FinancialYear=" + Fyear +
                    " and monthid<" + Monthid +
                    ") and monthid<=" + Monthid + " AND NOTETYPE !='C03Others' and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or NOTETYPE='D Debit Note') GROUP BY PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE ";
                    // The two OR branches combine to monthid at or above Monthid within Fyear. The
                    // sums and counts match the summary above, so the two result sets can be
                    // compared column by column.
                    lstQuery["QGet2BSummaryISD"] = "SELECT PAN,GSTIN,LEGALNAMEOFTHERAXPAYER as NAME,TRADEORCOMPANYNAME as TradeName,NOTETYPE AS NOTETYPE,sum(DOCUMENTVALUE) as TaxableValue, sum(IGSTPayable) as IGST , sum(CGSTPayable) as CGST , sum(SGSTPayable) as SGST , sum(CompensationcessPayable) as CESS, sum(DOCUMENTVALUE+IGSTPayable+CGSTPayable+SGSTPayable+CompensationcessPayable) AS TOTVALUE ,Count(DOCUMENTVALUE) as cnt " +
                    "from submit2b_part2 where ASSESSEEID =" + AsseseeId +
                    " AND PREMISEID=" + Premiseid +
                    " and ((FinancialYear=" + Fyear +
                    " and monthid>" + Monthid +
                    ") or (FinancialYear=" + Fyear +
                    " and monthid=" + Monthid + ")) AND NOTETYPE !='C03Others' and ((NOTETYPE='C Credit Note' and REASONFORCREDIT='Post Sale Discount') or NOTETYPE='D Debit Note') GROUP BY PAN,GSTIN,LEGALNAMEOFTHERAXPAYER,TRADEORCOMPANYNAME,NOTETYPE ";
                }

                // Qsettled is always set, plus one summary key without ISD or two with it, and all
                // of them go to ExecuteDataSet in one call.
                lstOutward = A_DataAccess.ExecuteDataSet(this, lstQuery, out webexception);
                BrasatiaError.BrasaTiaLog("Exit ");
            }
            catch (Exception exp)
            {
                // As in the approval method, the exception is logged and not rethrown. The
                // returned DataSet stays empty if execution had not completed.
                BrasatiaError.BrasaTiaLog("Exception Log");
                BrasatiaError.ExceptionHandler(exp.ToString());
            }
            return lstOutward;
        }
        #endregion
    }
}
