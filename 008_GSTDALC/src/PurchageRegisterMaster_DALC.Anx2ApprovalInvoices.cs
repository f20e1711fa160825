/*
 * Builds a set of named SQL queries about one assessee and premise for a given year and month,
 * runs them in a single call and returns their results as one DataSet for invoice approval. Three
 * queries are always added: the invoice list, its stored and calculated hash pairs, and the
 * assessee's common info row. Further count queries over t_filinvoicemaster are added only for
 * certain combinations of the IsISD flag, the year and the month, so the number of result tables
 * depends on these inputs. Any exception while building or running the queries is logged and an
 * empty DataSet is returned.
 */
using System;
using System.Data;
using System.Data.Common;
using Brasatia.GeneralFramework.Exceptions;
using System.Collections.Generic;
using GSTEntity;
using DataFramework.Data;
using MySql.Data.MySqlClient;


namespace GSTDALC
{
    /// <summary>
    /// This Class Provide DALC for Purchage register.
    /// </summary>
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {

        /// <summary>
        /// For ANX2
        /// </summary>
        public DataSet GetInvoicelistForApprovalANX2(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            // Created up front so that, if anything below throws, the caller gets an empty DataSet
            // rather than null.
            DataSet ds = new DataSet();

            // The query dictionary is a member and is replaced with a new one on every call, so
            // keys added by an earlier call cannot clash with the Add calls below, which throw on
            // a duplicate key.
            lstQuery = new Dictionary<string, string>();

            try
            {

                // With IsISD equal to 1 the list and hash queries read gstfil.t_filinvoicemaster;
                // any other value reads t_purchageregistermaster, with the same columns and
                // filters.
                if (IsISD == 1)
                {
                    lstQuery.Add("Query", "SELECT DISTINCT RegisterMasterID,FromELDABEX, ToELDABEX, SupplierInvoiceID, SupplierInvoiceDate, CGST, SGST, IGST, CESS, TotalInvoiceValue, SupplierInvoiceNumber FROM gstfil.t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" + Premiseid + "' AND Fyear = " + Fyear + " AND `Month` = " + Monthid + ";");
                    lstQuery.Add("Query2", "SELECT CalulatedHash,JsonHash from gstfil.t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" + Premiseid + "' AND Fyear = " + Fyear + " AND `Month` = " + Monthid + ";");
                }
                else
                {
                    lstQuery.Add("Query", "SELECT DISTINCT RegisterMasterID,FromELDABEX, ToELDABEX, SupplierInvoiceID, SupplierInvoiceDate, CGST, SGST, IGST, CESS, TotalInvoiceValue, SupplierInvoiceNumber FROM t_purchageregistermaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" + Premiseid + "' AND Fyear = " + Fyear + " AND `Month` = " + Monthid +";");
                    lstQuery.Add("Query2", "SELECT CalulatedHash,JsonHash from t_purchageregistermaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" + Premiseid + "' AND Fyear = " + Fyear + " AND `Month` = " + Monthid +";");
                }

                // Shared by both branches; it filters only by assessee and premise, not by year or
                // month.
                lstQuery.Add("Query3", "Select * from t_asscommoninfo where AssesseeID='" + AsseseeId + "' and PremiseID='" + Premiseid + "'; ");

                // Only reached for IsISD equal to 1 and a year of 2017 or later. The count queries
                // added in here name t_filinvoicemaster without a schema prefix, unlike Query and
                // Query2 above.
                if((IsISD == 1) && (Fyear >= 2017))
                {
                  // For 2017 this lets through only months outside 1 to 6; for any later year
                  // every month passes. For example Fyear 2017 with Monthid 3 adds no count
                  // queries here.
                  if((Monthid < 1 || Monthid > 6 || Fyear > 2017) )
                    {
                        if(Fyear == 2017)
                        {
                            // Since months 1 to 6 were already excluded for 2017, this branch
                            // covers months 7 and above. Query4 counts invoices whose JsonHash
                            // differs from CalulatedHash and whose filoperationtype is not 0;
                            // Query5 counts those whose hashes match and whose IsGSTR2ASupplierNT
                            // is 0.
                            if(Monthid > 5)
                            {
                                lstQuery.Add("Query4", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND JsonHash != CalulatedHash AND filoperationtype != 0 AND Fyear = " + Fyear + ";");
                                lstQuery.Add("Query5", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash AND Fyear = " + Fyear + ";");
                                // Query6 and Query7 split the month's invoices by whether IGST is
                                // exactly 2 percent of TotalInvoiceValue: Query6 counts exact 2
                                // percent rows with IsGSTR2ASupplierNT 0, and Query7 counts every
                                // row that is not 2 percent or has IsGSTR2ASupplierNT 1.
                                lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS Invoicerange2Percent FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND (IGST * 100 / TotalInvoiceValue)= 2 AND Fyear = " + Fyear + ";");
                                lstQuery.Add("Query7", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS Invoicerange3125Percent FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND ((IGST * 100 / TotalInvoiceValue) != 2 OR IsGSTR2ASupplierNT=1) AND Fyear = " + Fyear + ";");
                            }
                            else if(Monthid < 6)
                            {
                                // Given the filter above, only a Monthid below 1 in 2017 reaches
                                // this. It uses the same split as the 2 percent pair, but at
                                // exactly 4 percent.
                                lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS HighestextremeSlab FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND (IGST * 100 / TotalInvoiceValue)= 4 AND Fyear = " + Fyear + ";");
                                lstQuery.Add("Query7", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SupplierExtremeTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND ((IGST * 100 / TotalInvoiceValue)!= 4 OR IsGSTR2ASupplierNT=1) AND Fyear = " + Fyear + ";");
                            }


                        }
                        else if(Fyear> 2017)
                        {
                            // Months 8, 9 and 10 of a later year. Query8 to Query10 look at the
                            // whole previous year (Fyear minus 1) with no month filter: manual
                            // entries, non-manual entries, and 4 percent IGST rows with
                            // IsGSTR2ASupplierNT 0.
                            if(Monthid > 7 && Monthid < 11)
                            {
                                lstQuery.Add("Query8", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEntered FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear-1) + " AND ismanual=1;");
                                lstQuery.Add("Query9", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEnteredTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear-1) + " AND ismanual != 1;");
                                lstQuery.Add("Query10", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SupplierExtreme FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear-1) + " AND IsGSTR2ASupplierNT=0 AND (IGST * 100 / TotalInvoiceValue)= 4;");

                                // Months 9 and 10 also get the current month's hash mismatch and
                                // hash match counts; month 8 gets only the previous-year counts.
                                if (Monthid > 8)
                                {
                                    lstQuery.Add("Query4", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                    Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND JsonHash != CalulatedHash AND filoperationtype != 0 AND Fyear = " + Fyear + ";");
                                    lstQuery.Add("Query5", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                    Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash AND Fyear = " + Fyear + ";");
                                }
                            }
                            else if (Monthid > 11)
                            {
                                // Only months above 11 reach this, giving the 2 percent pair for
                                // the current month. Months 7 and 11 match none of these branches
                                // and add no count queries.
                                lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS Invoicerange2Percent FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND (IGST * 100 / TotalInvoiceValue)= 2 AND Fyear = " + Fyear + ";");
                                lstQuery.Add("Query7", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS Invoicerange3125Percent FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND ((IGST * 100 / TotalInvoiceValue) != 2 OR IsGSTR2ASupplierNT=1) AND Fyear = " + Fyear + ";");
                            }
                            else if(Monthid < 7)
                            {
                                // Months below 7 of a later year get the 4 percent pair for the
                                // current month.
                                lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS HighestextremeSlab FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND (IGST * 100 / TotalInvoiceValue)= 4 AND Fyear = " + Fyear + ";");
                                lstQuery.Add("Query7", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SupplierExtremeTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND ((IGST * 100 / TotalInvoiceValue)!= 4 OR IsGSTR2ASupplierNT=1) AND Fyear = " + Fyear + ";");
                            }
                        }

                    }
                }

                // Only IsISD equal to 0 reaches this; other values that are not 1 skip Query4 but
                // still get the blocks below.
                if ((IsISD == 0) && (Fyear <= 2017))
                {
                  // Because Fyear is at most 2017 here, this passes all of 2017 and, for earlier
                  // years, only months below 7 or above 12. This Query4 has no month filter, so it
                  // counts hash-matching rows over the whole year.
                  if((Fyear == 2017 || Monthid < 7 || Monthid > 12))
                    {
                        lstQuery.Add("Query4", "SELECT IFNULL(COUNT(SupplierInvoiceNumber),0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX = '" + AsseseeId + "' and Premiseid='" + Premiseid + "' AND  IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash AND Fyear =" + Fyear + ";");
                    }
                }
                 
                // For inputs that are not ISD, these count queries use keys from Query5 upward, so
                // they never meet the Query4 added just above.
                if(IsISD != 1)
                {
                // In 2017, months 7 to 10 count cumulatively from month 7 up to Monthid; for
                // example Monthid 9 covers months 7, 8 and 9. Other 2017 months, and years before
                // 2017, add nothing in this block.
                if( (Fyear == 2017) && (Monthid > 6 && Monthid < 11))
                {
                    lstQuery.Add("Query5", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                    Premiseid + "' AND Fyear = " + Fyear + " AND `Month` >= 7 AND `Month` <= " + Monthid + " AND JsonHash != CalulatedHash AND filoperationtype != 0;");
                    lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                    Premiseid + "' AND Fyear = " + Fyear + " AND `Month` >= 7 AND `Month` <= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash;");
                }
                else if (Fyear > 2017)
                {
                    // For a later year the current month's mismatch and match counts are added for
                    // every month, through this branch for month 7 and above or through the one
                    // below for months under 7.
                    if (Monthid >= 7)
                    {
                        lstQuery.Add("Query5", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND JsonHash != CalulatedHash AND filoperationtype != 0;");
                        lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash;");

                        // Months 8 to 10 also look back at the previous year, with a start month
                        // that depends on the year.
                        if (Monthid > 7 && Monthid < 11)
                        {
                            if (Fyear == 2018)
                            {
                                // For 2018 the look-back year is 2017 and starts at month 7;
                                // Query9 and Query10 add that year's manual and non-manual counts
                                // with no month filter.
                                lstQuery.Add("Query7", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear - 1) + " AND JsonHash != CalulatedHash AND filoperationtype != 0 AND `Month` >= 7 AND Fyear = " + (Fyear - 1) + ";");
                                lstQuery.Add("Query8", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND IsGSTR2ASupplierNT=0 AND Fyear = " + (Fyear - 1) + " AND JsonHash = CalulatedHash AND `Month` >= 7 AND Fyear = " + (Fyear - 1) + ";");
                                lstQuery.Add("Query9", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEntered FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear - 1) + " AND ismanual=1;");
                                lstQuery.Add("Query10", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEnteredTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear - 1) + " AND ismanual != 1;");
                            }
                            else if (Fyear > 2018)
                            {
                                // From 2019 on the look-back starts at month 4 of the previous
                                // year, and no manual counts are added. For example Fyear 2020
                                // with Monthid 9 counts 2019 rows from month 4 onward.
                                lstQuery.Add("Query7", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND Fyear = " + (Fyear - 1) + " AND JsonHash != CalulatedHash AND filoperationtype != 0 AND `Month` >= 4 AND Fyear = " + (Fyear - 1) + ";");
                                lstQuery.Add("Query8", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                                Premiseid + "' AND IsGSTR2ASupplierNT=0 AND Fyear = " + (Fyear - 1) + " AND JsonHash = CalulatedHash AND `Month` >= 4 AND Fyear = " + (Fyear - 1) + ";");
                            }
                        }
                    }
                    else if (Monthid < 7)
                    {
                        // Same single-month pair as above, for months below 7, without any
                        // look-back.
                        lstQuery.Add("Query5", "SELECT COUNT(SupplierInvoiceNumber) AS Invoicerange from  t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND JsonHash != CalulatedHash AND filoperationtype != 0;");
                        lstQuery.Add("Query6", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS SuppornottoGST from t_filinvoicemaster where FromELDABEX='" + AsseseeId + "' and Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month`= " + Monthid + " AND IsGSTR2ASupplierNT=0 AND JsonHash = CalulatedHash;");
                    }
                }
                }

                // Only 2017 inputs that are not ISD reach this; the 2018 branch above is the only
                // other place adding Query9 and Query10, so the keys cannot collide.
                if ((IsISD != 1) && (Fyear == 2017))
                {
                    if (Monthid > 6 && Monthid <= 10)
                    {
                        // Covers the three months before Monthid; for example Monthid 8 gives
                        // BETWEEN 5 AND 7, and Monthid 7 gives 4 to 6.
                        lstQuery.Add("Query9", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEntered FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month` BETWEEN " + (Monthid - 3) + " AND " + (Monthid - 1) + " AND ismanual=1;");
                        lstQuery.Add("Query10", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEnteredTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND `Month` BETWEEN " + (Monthid - 3) + " AND " + (Monthid - 1) + " AND ismanual != 1;");
                    }
                    else if (Monthid >= 11 && Monthid <= 12)
                    {
                        // Months 11 and 12 count manual and non-manual rows over the whole of 2017
                        // with no month filter.
                        lstQuery.Add("Query9", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEntered FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND ismanual=1;");
                        lstQuery.Add("Query10", "SELECT IFNULL(COUNT(SupplierInvoiceNumber), 0) AS ManuallyEnteredTotal FROM t_filinvoicemaster WHERE FromELDABEX='" + AsseseeId + "' AND Premiseid='" +
                        Premiseid + "' AND Fyear = " + Fyear + " AND ismanual != 1;");
                    }
                }


                // All queries gathered above, keyed Query, Query2 and onward, go to DFHelper.Exec
                // in one call together with webexception, and its result becomes the returned
                // DataSet.
                ds = DFHelper.Exec(this, lstQuery, ref webexception);
                logger.LogDebug(BrasatiaError, Constants.COMPLETED);
            }
            catch (Exception ex)
            {
                // Failures are only logged, not rethrown, so the caller receives the empty DataSet
                // created at the start of the method.
                logger.LogDebug(BrasatiaError, Constants.ABORTED);
                logger.LogError(BrasatiaError, ex.ToString());
            }
            return ds;

        }

    }
}
