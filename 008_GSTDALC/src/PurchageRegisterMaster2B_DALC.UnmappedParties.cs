/*
 * Builds keyed filter clauses that narrow invoice documents to one assessee, premise, financial
 * year and month, then passes them to DBAgent.ExecuteDataSet to fill a DataSet. Each public method
 * replaces the shared lstQuery field, adds entries under keys TP001QRY001 onward, runs the fetch
 * with this instance and returns the result. GetUnMappedPartyWithInvoice chooses which keys to add
 * from the transaction type, the IsISD flag, the year and the month, while the other two methods
 * add one fixed key each. Exceptions are logged, not rethrown, and the caller then gets an empty
 * DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using GSTEntity;
using WebtelException;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        #region Public Methods 
        /// <summary>
        /// Returns the result of the fetch for the given transaction type; the number of query keys
        /// sent grows with the year and month, from two up to eight, and any type other than B2B or
        /// CDN sends an empty dictionary.
        /// </summary>
        public DataSet GetUnMappedPartyWithInvoice(double AsseseeId, double Premiseid, int Fyear, int Monthid, TransactionType obj_TransactionType,int IsISD, ref WebtelException.WebtelException webexception)
        {

            // Created before the try so that a failure anywhere below still returns an empty
            // DataSet instead of null.
            DataSet ds = new DataSet();
            // Replaced on every call because Dictionary.Add throws on a repeated key, so entries
            // left from an earlier call on this instance would break the next one.
            lstQuery = new Dictionary<string, string>();
            try
            {
                // B2B is split first on IsISD: zero takes the branch below, and any other value
                // takes the else branch.
                if (obj_TransactionType == TransactionType.B2B)
                {
                    if (IsISD == 0)
                    {

                        // Keys 001 and 002 carry identical filter text; only the key tells the two
                        // entries apart when they reach ExecuteDataSet.
                        lstQuery.Add("TP001QRY001", "InvDoc.AssesseeId = " + AsseseeId+" And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                        lstQuery.Add("TP001QRY002", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");


                        // Years before 2017 skip everything below, so only keys 001 and 002 are
                        // sent.
                        if (Fyear >= 2017)
                        {

                            // Only 2017 with months 7 to 9 fails this test; for example Fyear 2017
                            // with Monthid 8 sends just keys 001 and 002, while Fyear 2018 with
                            // Monthid 8 passes.
                            if (Monthid < 07 || Monthid > 09 || Fyear > 2017)
                            {
                                // Only 2017 months 1 to 6 and 10 to 12 reach this branch, because
                                // months 7 to 9 were excluded above.
                                if (Fyear == 2017)
                                {
                                    if (Monthid > 6)
                                    {

                                        // Months 10 to 12 of 2017 add keys 003 to 006; for example
                                        // Monthid 11 gives six entries in all.
                                        lstQuery.Add("TP001QRY003", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        lstQuery.Add("TP001QRY004", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");


                                        lstQuery.Add("TP001QRY005", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        // Key 006 differs from 005 only in using <= instead of <
                                        // for InvoiceDate.
                                        lstQuery.Add("TP001QRY006", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <= " + Fyear.ToString() + "");
                                    }
                                    else if (Monthid < 07)
                                    {


                                        // Months 1 to 6 of 2017 add only 005 and 006, giving four
                                        // entries in all.
                                        lstQuery.Add("TP001QRY005", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        lstQuery.Add("TP001QRY006", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <= " + Fyear.ToString() + "");



                                    }
                                }
                                else
                                {
                                    // For years after 2017, months 7 to 9 also get clauses aimed
                                    // at the previous financial year.
                                    if (Monthid > 06 && Monthid < 10)
                                    {

                                        // Keys 007 and 008 use Fyear - 1 and have no MonthId
                                        // condition; for example Fyear 2019 yields InvDoc.Fyear =
                                        // 2018. The two differ only in the operator at the end of
                                        // the text, < versus >=.
                                        lstQuery.Add("TP001QRY007", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + (Fyear - 1) + @"  And InvoiceDate < ");
                                        lstQuery.Add("TP001QRY008", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + (Fyear - 1) + @"  And InvoiceDate >= ");
                                        if (Monthid > 6)
                                        {

                                            // Within months 7 to 9 this test always holds, so keys
                                            // 003 and 004 are added for the current year and month
                                            // as well.
                                            lstQuery.Add("TP001QRY003", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                            lstQuery.Add("TP001QRY004", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        }
                                    }

                                    // Both arms add 005 and 006, so every year after 2017 ends
                                    // with them. Traced: Fyear 2018 and Monthid 8 sends eight keys
                                    // (001 to 008), while Monthid 3 sends four (001, 002, 005,
                                    // 006).
                                    if (Monthid > 06)
                                    {

                                        lstQuery.Add("TP001QRY005", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        lstQuery.Add("TP001QRY006", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <= " + Fyear.ToString() + "");

                                    }
                                    else if (Monthid < 07)
                                    {

                                        lstQuery.Add("TP001QRY005", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < " + Fyear.ToString() + "");
                                        lstQuery.Add("TP001QRY006", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <= " + Fyear.ToString() + "");

                                    }
                                }
                            }
                        }
                    }
                    else
                    {
                        // A non-zero IsISD starts from the same two base keys as the IsISD zero
                        // path.
                        lstQuery.Add("TP001QRY001", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                        lstQuery.Add("TP001QRY002", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");

                        // In 2017 only months 8 and 9 add 003 and 004; every other month of 2017,
                        // and any year before it, stops at two keys.
                        if (Fyear == 2017 && Monthid > 7 && Monthid < 10)
                        {

                            // The text of 003 ends with the InvoiceDate < operator and nothing
                            // follows it.
                            lstQuery.Add("TP001QRY003", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <");

                            lstQuery.Add("TP001QRY004", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate>= ");
                        }
                        else if (Fyear > 2017)
                        {
                            // For years after 2017, months 8 to 12 add 004 with >=, and months 1
                            // to 7 add 004 with <=; 003 keeps < in both cases.
                            if (Monthid > 7)
                            {
                                lstQuery.Add("TP001QRY003", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate < ");
                                lstQuery.Add("TP001QRY004", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate>= ");
                            }
                            else if (Monthid < 8)
                            {
                                lstQuery.Add("TP001QRY003", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate <");
                                lstQuery.Add("TP001QRY004", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + @"  And InvoiceDate<= ");
                            }

                        }
                    }
                }
                else if (obj_TransactionType == TransactionType.CDN)
                {
                    // Both arms add the same two base keys, so a CDN request always sends 001 and
                    // 002 whatever value IsISD holds.
                    if (IsISD == 73)
                    {
                        lstQuery.Add("TP001QRY001", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                        lstQuery.Add("TP001QRY002", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");

                    }
                    else
                    {
                        lstQuery.Add("TP001QRY001", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                        lstQuery.Add("TP001QRY002", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                    }
                }
                
                // The whole dictionary goes in one call with this instance; webexception is passed
                // by reference, so the caller can inspect it after the method returns.
                ds = DBAgent.ExecuteDataSet(this, lstQuery, ref webexception);                
                logger.Info(WebtelError, "Data Fetch From Database");
            }
            catch (Exception exp)
            {
                // Every exception, including an ArgumentException from a repeated key, ends here;
                // the method logs it and returns whatever ds held, normally the empty DataSet.
                logger.Info(WebtelError, "Data Fetch From Database Fail");
                logger.Error(WebtelError, ExceptionFormatter.WriteException(exp));
            }
            return ds;
        }
        /// <summary>
        /// Sends a single key, 002, with the same assessee, premise, year and month filter used
        /// above, and applies no transaction-type or date branching.
        /// </summary>
        public DataSet GetUnMappedParty(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {

            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {

                // Only key 002 is sent, so the result depends on how ExecuteDataSet treats that
                // one key for this instance.
                lstQuery.Add("TP001QRY002", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");
                             

                ds = DBAgent.ExecuteDataSet(this, lstQuery, ref webexception);
                logger.Info(WebtelError, "Data Fetch From Database");
            }
            catch (Exception exp)
            {
                logger.Info(WebtelError, "Data Fetch From Database Fail");
                logger.Error(WebtelError, ExceptionFormatter.WriteException(exp));
            }
            return ds;
        }
        /// <summary>
        /// Same pattern as GetUnMappedParty but sends key 001 instead, so the two methods request
        /// different entries with identical filter text.
        /// </summary>
        public DataSet GetGSTR2InvWithChksum(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {

            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {

                // The filter is limited to the InvDoc assessee, premise, year and month, with no
                // InvoiceDate condition.
                lstQuery.Add("TP001QRY001", "InvDoc.AssesseeId = " + AsseseeId + " And InvDoc.PremiseId = " + Premiseid + " And InvDoc.Fyear = " + Fyear + " And InvDoc.MonthId = " + Monthid + "");


                ds = DBAgent.ExecuteDataSet(this, lstQuery, ref webexception);
                logger.Info(WebtelError, "Data Fetch From Database");
            }
            catch (Exception exp)
            {
                // A failure is logged twice, once as a plain message and once with the formatted
                // exception, and the method still returns the empty DataSet.
                logger.Info(WebtelError, "Data Fetch From Database Fail");
                logger.Error(WebtelError, ExceptionFormatter.WriteException(exp));
            }
            return ds;
        }

        #endregion
    }
}
