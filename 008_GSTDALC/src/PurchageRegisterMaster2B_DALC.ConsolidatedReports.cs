/*
 * Builds and runs SQL queries in MySQL syntax for consolidated invoice and purchase reports, plus
 * existence checks, for one assessee, premise and financial year. Most methods choose a query text
 * by ApplicationRegistration_DALC.ApplicationDatatype, and also by month, filter type or
 * TransactionType where the method takes one. They put that text into the shared lstQuery
 * dictionary under a fixed key and pass the whole dictionary to ExecuteQueriesWith_Return_DataSet.
 * The annual method instead turns a month range into twelve stored-procedure parameters and names
 * the tables that come back. Errors are caught and logged through BrasatiaError, so callers see no
 * exception; they get the DataSet or flag as it stood, usually empty or false.
 */
using System;
using System.Collections.Generic;
using BrasatiaException;
using System.Data;
using MySql.Data.MySqlClient;
using GSTUtility;
using Oracle.ManagedDataAccess.Client;
using GSTEntity;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Get Invoice data for report
        /// </summary>
        /// <param name="filtertype"></param>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <returns></returns>
        public DataSet GetInvoicelistCons(int filtertype, double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet so that a failure before the query runs still returns a
            // non-null object to the caller.
            DataSet dsInvoiceList = new DataSet();

            // lstQuery is a field, not a local. Every method here replaces it with a fresh
            // dictionary before adding to it, so a query left from an earlier call is never run
            // again. It also means Dictionary.Add cannot throw on a key that an earlier call
            // already used.
            lstQuery = new Dictionary<string, string>();

            try
            {
                // Months above 5 restrict rows to RETURNFILINGMONTH = Monthid, while 5 and below
                // drop the month filter and read every stage-3 invoice of the year. Example:
                // Monthid 6 reads only filing month 6, but Monthid 5 reads the whole Fyear for the
                // assessee and premise.
                if (Monthid > 5)
                {
                    // Only Appdatatype1 and Appdatatype3 add a query in this branch. Any other
                    // data type leaves lstQuery empty when it is handed to
                    // ExecuteQueriesWith_Return_DataSet.
                    switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case (int)Constants.AppDataType.Appdatatype1:
                            // With Monthid above 5, filtertype 0 selects invoice types 20 to 23
                            // but returns constants in every column. The result therefore holds
                            // one row per matching invoice in the wider column set (recotype,
                            // IGST, CGST, SGST, CESS, TotalTaxAmount and others), all zero or
                            // empty. A nonzero filtertype returns real invoice columns for every
                            // other invoice type.
                            if (filtertype == 0)
                            {
                                // Each constant is cast so that its column gets a definite type in
                                // the returned table even though no invoice value is read. For
                                // example, the dates come back as DATE and the amounts as
                                // decimal(30,2).
                                lstQuery.Add("PRContainer1", "select cast('0' as char(10)) as Assesseeid,cast('0' as char(10)) as Premiseid,cast('0' as signed )as recotype,\n " +
                                                    "cast('1980-01-01' as DATE) AS INVOICEDATE,cast('0' as signed ) as destinationofsupply, cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                    "cast('' as char(200) ) as invoiceno, cast('' as char(200) )as orgininvoiceno, cast(0 as signed ) AS  invoicetype,cast('' AS CHAR(200)) AS CONSELECTIGIBILITITY, cast('' AS  CHAR(200)) AS ConCessionalDoc, cast(0 AS signed ) AS itcbifurctionid, cast(0 AS signed ) AS ASP,\n" +
                                                    "cast(0 as decimal(30,2)) AS IGST,cast(0 as decimal(30,2)) AS CGST, cast(0 as decimal(30,2)) AS SGST,cast(0 as decimal(30,2)) AS CESS,\n " +
                                                    "cast(0 as decimal(30,2)) as TotalTaxAmount,cast(0 as decimal(30,2)) as Invoicetaxablevalue,cast(0 as decimal(30,2)) as Invoicetotal\n " +
                                                    "FROM invoice INVOICE\n WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear + " AND INVOICE.RETURNFILINGMONTH = " + Monthid +
                                                    " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.INVOICETYPE IN (20,21,22,23);");
                            }
                            else
                            {
                                // Returns the real invoice id, date, place of supply, number, type
                                // and amounts. No attachment table is joined here, so the original
                                // invoice date, number, eligibility and concessional document
                                // columns are typed constants.
                                lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                            "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.PLACEOFSUPPLY as signed ) as destinationofsupply,\n " +
                                                            "cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,cast(INVOICE.INVOICETYPE as signed ) AS invoicetype,\n " +
                                                            "cast(INVOICE.INVOICETAXABLEVALUE as decimal(30,2)) as Invoicetaxablevalue,cast(INVOICE.INVOICETOTAL as decimal(30,2)) as Invoicetotal,\n " +
                                                            "cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                            "cast('' as char(200) )as orgininvoiceno, cast('' AS CHAR(200)) AS CONSELECTIGIBILITITY, cast('' AS  CHAR(200)) AS ConCessionalDoc \n" +
                                                            "FROM invoice INVOICE\n WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear + " AND INVOICE.RETURNFILINGMONTH = " + Monthid +
                                                            " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.INVOICETYPE NOT IN (20,21,22,23);");
                            }
                            break;
                        // Appdatatype3 ignores filtertype and returns real columns for every
                        // stage-3 invoice of the filing month, whatever its type. The
                        // attachment-based columns are again constants.
                        case (int)Constants.AppDataType.Appdatatype3:
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                        "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.PLACEOFSUPPLY as signed ) as destinationofsupply,\n " +
                                                        "cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,cast(INVOICE.INVOICETYPE as signed ) AS invoicetype,\n " +
                                                        "cast(INVOICE.INVOICETAXABLEVALUE as decimal(30,2)) as Invoicetaxablevalue,cast(INVOICE.INVOICETOTAL as decimal(30,2)) as Invoicetotal,\n " +
                                                        "cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                        "cast('' as char(200) )as orgininvoiceno, cast('' AS CHAR(200)) AS CONSELECTIGIBILITITY, cast('' AS  CHAR(200)) AS ConCessionalDoc \n" +
                                                        "FROM invoice INVOICE\n WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear + " AND INVOICE.RETURNFILINGMONTH = " + Monthid +
                                                        " AND INVOICE.INVOICESTAGE = 3;");
                            break;
                    }
                }
                else
                {
                    // Same data-type choice for the whole-year case. In Appdatatype1 the
                    // filtertype pairing is the reverse of the month case: here 0 gives real rows
                    // and nonzero gives placeholders.
                    switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case (int)Constants.AppDataType.Appdatatype1:
                            // filtertype 0 gives real rows for invoice types 20 to 23 across the
                            // year, joined to invoiceattachment for the original invoice date and
                            // number, ITC eligibility and concessional document. The LEFT JOIN
                            // keeps invoices that have no attachment, with those columns null. An
                            // invoice with several attachment rows appears once per row.
                            if (filtertype == 0)
                            {
                                lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                             "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.PLACEOFSUPPLY as signed ) as destinationofsupply,\n " +
                                                             "cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,cast(INVOICE.INVOICETYPE as signed ) AS invoicetype,\n " +
                                                             "cast(INVOICE.INVOICETAXABLEVALUE as decimal(30,2)) as Invoicetaxablevalue,cast(INVOICE.INVOICETOTAL as decimal(30,2)) as Invoicetotal,\n " +
                                                             "cast(INVOICEATTCH.ORIGINALINVOICEDATE as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                             "cast(INVOICEATTCH.ORIGINALINVOICENUMBER as CHAR(200) )as orgininvoiceno,\n " +
                                                             "cast(INVOICEATTCH.ITCELIGIBILITY as CHAR(200)) AS CONSELECTIGIBILITITY, cast(INVOICEATTCH.CONCESSIONALDOC AS CHAR(200)) AS ConCessionalDoc \n" +
                                                             "FROM invoice INVOICE\n LEFT JOIN invoiceattachment INVOICEATTCH ON INVOICEATTCH.INVOICEID = INVOICE.INVOICEID\n " +
                                                             "WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear +
                                                             " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.INVOICETYPE IN (20,21,22,23);");
                            }
                            else
                            {
                                // A nonzero filtertype returns the constant-filled placeholder
                                // columns, one row for each stage-3 invoice of the year outside
                                // types 20 to 23.
                                lstQuery.Add("PRContainer1", "select cast('0' as char(10)) as Assesseeid,cast('0' as char(10)) as Premiseid,cast('0' as signed )as recotype,\n " +
                                                    "cast('1980-01-01' as DATE) AS INVOICEDATE,cast('0' as signed ) as destinationofsupply, cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                    "cast('' as char(200) ) as invoiceno, cast('' as char(200) )as orgininvoiceno, cast(0 as signed ) AS  invoicetype,cast('' AS CHAR(200)) AS CONSELECTIGIBILITITY, cast('' AS  CHAR(200)) AS ConCessionalDoc, cast(0 AS signed ) AS itcbifurctionid, cast(0 AS signed ) AS ASP,\n" +
                                                    "cast(0 as decimal(30,2)) AS IGST,cast(0 as decimal(30,2)) AS CGST, cast(0 as decimal(30,2)) AS SGST,cast(0 as decimal(30,2)) AS CESS,\n " +
                                                    "cast(0 as decimal(30,2)) as TotalTaxAmount,cast(0 as decimal(30,2)) as Invoicetaxablevalue,cast(0 as decimal(30,2)) as Invoicetotal\n " +
                                                    "FROM invoice INVOICE\n WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear +
                                                    " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.INVOICETYPE NOT IN (20,21,22,23);");
                            }
                            break;
                        case (int)Constants.AppDataType.Appdatatype3:
                            // Same query as the Appdatatype3 month case but without the
                            // RETURNFILINGMONTH condition, so every stage-3 invoice of Fyear is
                            // returned.
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                        "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.PLACEOFSUPPLY as signed ) as destinationofsupply,\n " +
                                                        "cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,cast(INVOICE.INVOICETYPE as signed ) AS invoicetype,\n " +
                                                        "cast(INVOICE.INVOICETAXABLEVALUE as decimal(30,2)) as Invoicetaxablevalue,cast(INVOICE.INVOICETOTAL as decimal(30,2)) as Invoicetotal,\n " +
                                                        "cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                        "cast('' as char(200) )as orgininvoiceno, cast('' AS CHAR(200)) AS CONSELECTIGIBILITITY, cast('' AS  CHAR(200)) AS ConCessionalDoc \n" +
                                                        "FROM invoice INVOICE\n WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear +
                                                        " AND INVOICE.INVOICESTAGE = 3;");
                            break;
                    }
                }
                // The query runs under the key PRContainer1, and the DataSet produced is what the
                // caller receives. If lstQuery is empty, the result is whatever the executor
                // returns for an empty dictionary.
                dsInvoiceList = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                // Logged only when execution returned without throwing.
                BrasatiaError.LogActivity("Success");
            }
            catch (Exception ex)
            {
                // Errors from building or running the query are logged here. The DataSet returned
                // is whatever was assigned before the failure, normally the empty one created at
                // the start.
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return dsInvoiceList;
        }
        /// <summary>
        /// Get Invoice data for report
        /// </summary>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <returns></returns>
        public DataSet GetInvoicelistConsRatewise(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Each invoice row carries the IGST rate from its attachment as RATE, and the rows are
            // sorted by it so a caller can walk them rate by rate.
            DataSet dsInvoiceList = new DataSet();

            lstQuery = new Dictionary<string, string>();

            try
            {
                // Above 5 the query keeps only RETURNFILINGMONTH = Monthid; at 5 or below the
                // whole Fyear is read. Example: Monthid 9 gives month 9 only, Monthid 3 gives the
                // year.
                if (Monthid > 5)
                {
                    // Only Appdatatype1 and Appdatatype2 add a query here. A different data type
                    // runs an empty dictionary.
                    switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case (int)Constants.AppDataType.Appdatatype1:
                            // Appdatatype1 takes RATE from the attachment but returns constants
                            // for the original invoice date and number. The LEFT JOIN keeps
                            // invoices without an attachment, with RATE null. MySQL sorts nulls
                            // first in ascending order, so those rows come before every rated row.
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                         "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,\n " +
                                                         "cast(INVOICEATTCH.IGSTRATE as decimal(30,2)) AS RATE,\n " +
                                                         "cast('1980-01-01' as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                         "cast('' as char(200) )as orgininvoiceno\n" +
                                                         "FROM invoice INVOICE\n LEFT JOIN invoiceattachment INVOICEATTCH ON INVOICEATTCH.INVOICEID = INVOICE.INVOICEID\n " +
                                                         "WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear + " AND INVOICE.RETURNFILINGMONTH = " + Monthid +
                                                         " AND INVOICE.INVOICESTAGE = 3 ORDER BY RATE;");
                            break;
                        case (int)Constants.AppDataType.Appdatatype2:
                            // Appdatatype2 reads the original invoice fields from the attachment
                            // and also requires RETURNMONTH <= RETURNFILINGMONTH. That drops
                            // invoices whose return month is later than the filing month: for
                            // example, RETURNMONTH 8 with filing month 7 is left out.
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                        "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,\n " +
                                                        "cast(INVOICEATTCH.IGSTRATE as decimal(30,2)) AS RATE,\n " +
                                                        "cast(INVOICEATTCH.ORIGINALINVOICEDATE as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                        "cast(INVOICEATTCH.ORIGINALINVOICENUMBER as CHAR(200) )as orgininvoiceno\n" +
                                                        "FROM invoice INVOICE\n LEFT JOIN invoiceattachment INVOICEATTCH ON INVOICEATTCH.INVOICEID = INVOICE.INVOICEID\n " +
                                                        "WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear + " AND INVOICE.RETURNFILINGMONTH = " + Monthid +
                                                        " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.RETURNMONTH <= INVOICE.RETURNFILINGMONTH ORDER BY RATE;");
                            break;
                    }
                }
                else
                {
                    // Whole-year variants of the same two data types. Neither filters on
                    // RETURNFILINGMONTH.
                    switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case (int)Constants.AppDataType.Appdatatype1:
                            // Whole-year Appdatatype1 takes the original invoice fields from the
                            // attachment. It also limits rows to PARTYREGTYPE = 1, a condition its
                            // month query does not apply.
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                         "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,\n " +
                                                         "cast(INVOICEATTCH.IGSTRATE as decimal(30,2)) AS RATE,\n " +
                                                         "cast(INVOICEATTCH.ORIGINALINVOICEDATE as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                         "cast(INVOICEATTCH.ORIGINALINVOICENUMBER as CHAR(200) )as orgininvoiceno\n" +
                                                         "FROM invoice INVOICE\n LEFT JOIN invoiceattachment INVOICEATTCH ON INVOICEATTCH.INVOICEID = INVOICE.INVOICEID\n " +
                                                         "WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear +
                                                         " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.PARTYREGTYPE = 1 ORDER BY RATE;");
                            break;
                        case (int)Constants.AppDataType.Appdatatype2:
                            // Whole-year Appdatatype2 matches its month query except that it has
                            // no RETURNFILINGMONTH filter. The RETURNMONTH <= RETURNFILINGMONTH
                            // test still applies row by row.
                            lstQuery.Add("PRContainer1", "select cast(INVOICE.ASSESSEEID as char(10)) as Assesseeid,cast(INVOICE.PREMISEID as char(10)) as Premiseid,\n " +
                                                        "cast(INVOICE.INVOICEDATE as DATE) AS INVOICEDATE,cast(INVOICE.INVOICEREFNUMBER as char(200) ) as invoiceno,\n " +
                                                        "cast(INVOICEATTCH.IGSTRATE as decimal(30,2)) AS RATE,\n " +
                                                        "cast(INVOICEATTCH.ORIGINALINVOICEDATE as DATE)  as ORIGNALINVOICEDATE,\n " +
                                                        "cast(INVOICEATTCH.ORIGINALINVOICENUMBER as CHAR(200) )as orgininvoiceno\n" +
                                                        "FROM invoice INVOICE\n LEFT JOIN invoiceattachment INVOICEATTCH ON INVOICEATTCH.INVOICEID = INVOICE.INVOICEID\n " +
                                                        "WHERE INVOICE.ASSESSEEID = " + AsseseeId + " AND INVOICE.PREMISEID = " + Premiseid + " AND INVOICE.FYEAR = " + Fyear +
                                                        " AND INVOICE.INVOICESTAGE = 3 AND INVOICE.RETURNMONTH <= INVOICE.RETURNFILINGMONTH ORDER BY RATE;");
                            break;
                    }
                }
                // Runs the single PRContainer1 query, or an empty dictionary if the data type
                // matched no case above.
                dsInvoiceList = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                BrasatiaError.LogActivity("Success");
            }
            catch (Exception ex)
            {
                // Logged and swallowed; the caller receives the DataSet as it stood, normally
                // empty.
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return dsInvoiceList;
        }

        /// <summary>
        /// Get B2B invoices relting to ITC eligibility in annexure 
        /// </summary>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetB2B_EligibilityITC(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returns one table keyed GetB2B_EligibilityITC. Its columns differ by data type:
            // AMENDMENTORCANCELCND and originalregassesseeid come only from Appdatatype1, so a
            // caller reading them must expect them only there.
            DataSet dsInvoiceList = new DataSet();

            lstQuery = new Dictionary<string, string>();

            try
            {
                // Data types other than 1 and 2 add no query.
                switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                {
                    // Appdatatype1 keeps non-deleted direction-2 invoices, plus direction-1
                    // invoices that have an ITCREVERSALDATE in RegularDate_Priority_tbl, in both
                    // cases excluding type 17. Rows are ordered by REVERSALPRIORITY ascending;
                    // rows with no priority row sort first, since MySQL places nulls first.
                    case (int)Constants.AppDataType.Appdatatype1:
                        // RECOTYPE takes the first CASE arm that matches. A cancelled substitute
                        // of type 4 fails the first arm, which needs CANCELLEDINVOICE = 0, and
                        // gets 3. A cancelled type 21 also gets 3, because the cancel arm comes
                        // before the type arm. tblorginalinvoice supplies the assessee of the
                        // linked invoice through linkedinvoiceid; when no qualifying linked
                        // invoice exists, originalregassesseeid is 0 rather than null.
                        lstQuery.Add("GetB2B_EligibilityITC", @"SELECT invoice.ASSESSEEID,invoice.PREMISEID,invoice.RETURNFILINGMONTH,invoice.INVOICEDIRECTION,invoice.PARTYTYPE,invoice.INVOICETYPE,
                                                                CASE 
                                                                WHEN(invoice.INVOICETYPE IN (15,20, 21, 22, 23) OR
                                                                (invoice.SUBSTITUTEINVOICE=1 AND invoice.INVOICETYPE in (4,5)) OR
                                                                invoice.CANCELLEDINVOICE =1) THEN 1
                                                                ELSE 0 END AS CHECKCNDN, CASE 
                                                                WHEN(invoice.INVOICETYPE IN (15, 20, 21, 22, 23)
                                                                OR invoice.CANCELLEDINVOICE =1) THEN 1
                                                                ELSE 0 END AS AMENDMENTORCANCELCND, CASE WHEN(invoice.SUBSTITUTEINVOICE=1 AND invoice.INVOICETYPE in (4,5)) THEN 1 ELSE 0 END AS AMENDEDINVOICE,
                                                                CASE
                                                                WHEN(INVOICE.SUBSTITUTEINVOICE = 1 AND invoice.INVOICETYPE IN(4, 5) AND INVOICE.CANCELLEDINVOICE = 0) THEN  4
                                                                WHEN(INVOICE.CANCELLEDINVOICE = 1)  THEN 3
                                                                WHEN(INVOICE.INVOICETYPE IN(20, 21, 22, 23) or INVOICE.INVOICETYPE = 15)  THEN 2  
                                                                ELSE 1 END AS RECOTYPE
                                                                ,CASE 
                                                                WHEN tblorginalinvoice.originalregassesseeid IS NULL THEN 0 ELSE tblorginalinvoice.originalregassesseeid END AS originalregassesseeid FROM 
                                                                invoice 
                                                                LEFT JOIN
                                                                (
                                                                SELECT 
                                                                invoice_orgin.invoiceid,invoice_orgin.assesseeid AS originalregassesseeid,invoice_orgin.returnfilingmonth AS orginalreturnfilingmonth
                                                                FROM invoice invoice_orgin WHERE
                                                                invoice_orgin.invoicestage=3 AND invoice_orgin.invoicedirection = 2
                                                                AND invoice_orgin.invoicetype in(0,11,18) AND  invoice_orgin.partytypecode IN (65, 58) 
                                                                AND (invoice_orgin.cancelledinvoice=0 OR invoice_orgin.substituteinvoice=0)
                                                                )tblorginalinvoice ON tblorginalinvoice.invoiceid=invoice.linkedinvoiceid
                                                                LEFT JOIN RegularDate_Priority_tbl date_prior on invoice.invoiceid = date_prior.invoiceid
                                                                WHERE invoice.ASSESSEEID = " + AsseseeId + " AND invoice.PREMISEID = " + Premiseid + " AND invoice.FYEAR = " + Fyear + " AND invoice.RETURNFILINGMONTH = " + Monthid + @"
                                                                AND invoice.INVOICESTAGE = 3 AND invoice.returnmonth <= invoice.RETURNFILINGMONTH AND invoice.DOCUMENTCATEGORY = 1
                                                                AND 
                                                                ((invoice.PARTYREGTYPE = 1 AND invoice.PARTYTYPECODE  IN (65, 58) AND invoice.ISDELETEDINV = 0 AND invoice.INVOICEDIRECTION=2 AND invoice.INVOICETYPE!=17)
                                                                 OR 
                                                                   (invoice.PARTYREGTYPE = 1 AND invoice.PARTYTYPECODE IN (65, 58) AND invoice.ISDELETEDINV = 0 
                                                                AND invoice.INVOICEDIRECTION=1 
                                                                AND  date_prior.ITCREVERSALDATE IS NOT NULL AND invoice.invoicetype!=17))
                                                                ORDER BY date_prior.REVERSALPRIORITY ASC;");
                        break;
                    // Appdatatype2 keeps direction-2 rows only and has no ordering. Its RECOTYPE
                    // has no value 4, so an uncancelled substitute of type 4 or 5 falls to 1 while
                    // AMENDEDINVOICE still flags it with 1.
                    case (int)Constants.AppDataType.Appdatatype2:
                        // CHECKCNDN is computed as in Appdatatype1. No join is made to the
                        // linked-invoice subquery or to RegularDate_Priority_tbl.
                        lstQuery.Add("GetB2B_EligibilityITC", @"SELECT invoice.ASSESSEEID,invoice.PREMISEID,invoice.RETURNFILINGMONTH,invoice.INVOICEDIRECTION,invoice.PARTYTYPE,invoice.INVOICETYPE,
                                                                CASE 
                                                                WHEN(invoice.INVOICETYPE IN (15,20, 21, 22, 23) OR
                                                                (invoice.SUBSTITUTEINVOICE=1 AND invoice.INVOICETYPE in (4,5)) OR
                                                                invoice.CANCELLEDINVOICE =1) THEN 1
                                                                ELSE 0 END AS CHECKCNDN, CASE WHEN(invoice.SUBSTITUTEINVOICE=1 AND invoice.INVOICETYPE in (4,5)) THEN 1 ELSE 0 END AS AMENDEDINVOICE,
                                                                CASE
                                                                WHEN(INVOICE.CANCELLEDINVOICE = 1)  THEN 3
                                                                WHEN(INVOICE.INVOICETYPE IN(20, 21, 22, 23) or INVOICE.INVOICETYPE = 15)  THEN 2  
                                                                ELSE 1 END AS RECOTYPE
                                                                FROM invoice 
                                                                WHERE invoice.ASSESSEEID = " + AsseseeId + " AND invoice.PREMISEID = " + Premiseid + " AND invoice.FYEAR = " + Fyear + " AND invoice.RETURNFILINGMONTH = " + Monthid + @"
                                                                AND invoice.INVOICESTAGE = 3 AND invoice.returnmonth <= invoice.RETURNFILINGMONTH AND invoice.DOCUMENTCATEGORY = 1
                                                                AND invoice.PARTYREGTYPE = 1 AND invoice.PARTYTYPECODE  IN (65, 58) AND invoice.ISDELETEDINV = 0 AND invoice.INVOICEDIRECTION=2 AND invoice.INVOICETYPE!=17;");
                        break;
                }
                // Both queries require DOCUMENTCATEGORY 1, PARTYREGTYPE 1, party codes 65 or 58,
                // stage 3 and RETURNMONTH <= RETURNFILINGMONTH. An invoice whose return month is
                // after the filing month is therefore not returned.
                dsInvoiceList = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                BrasatiaError.LogActivity("Success");
            }
            catch (Exception ex)
            {
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return dsInvoiceList;
        }

        /// <summary>
        /// Check Existence of data in CFS based on Fyear and returnFilingMonth
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="obj_TransactionType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GetCFSData(long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _InvoiceData = new DataSet();
            // Stays false unless the query ran and returned at least one row. Any exception also
            // leaves it false.
            bool checkInvoicebscFetch = false;
            lstQuery = new Dictionary<string, string>();
            try
            {
                // The query is chosen first by data type and then by transaction type. A pair with
                // no branch adds nothing to lstQuery.
                switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                {
                    case (int)Constants.AppDataType.Appdatatype1:
                        // For Appdatatype1 B2BDetails, any non-deleted direction-2 invoice in the
                        // month with party type 65 or 58, document category 1 and PARTYREGTYPE 1
                        // counts. LIMIT 1 stops at the first match, since only existence is used.
                        if (obj_TransactionType == TransactionType.B2BDetails)
                        {
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode IN (65,58))invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE IN (65,58) AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 LIMIT 1");
                        }
                        else if (obj_TransactionType == TransactionType.B2BAmendedDetails)
                        {
                            // B2BAmendedDetails also needs a LinkedInvoiceId. The invoice must
                            // then be either a cancelled stage-3 invoice, or a stage-3 substitute
                            // of type 4 or 5, or an invoice of type 20 to 23. In every case
                            // ReturnMonth must be at or before MonthId.
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode IN (65,58))invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE IN (65,58) AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 AND invoice.LinkedInvoiceId IS NOT NULL AND
                                                                ((invoice.CancelledInvoice = 1 AND invoice.InvoiceStage = 3 AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR= " + Fyear + @")                                                                
                                                                OR (invoice.InvoiceStage = 3 AND ((invoice.SubstituteInvoice = 1 AND invoice.InvoiceType IN(4, 5)) OR invoice.InvoiceType IN(20, 21, 22, 23)) AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR= " + Fyear + @"))  LIMIT 1");
                        }
                        break;

                    // Appdatatype2 handles only B2BDetails; B2BAmendedDetails adds no query under
                    // this data type.
                    case (int)Constants.AppDataType.Appdatatype2:
                        if (obj_TransactionType == TransactionType.B2BDetails)
                        {
                            // A row matches through any of three OR arms. Example with MonthId 7:
                            // an uncancelled type 2 invoice with SubstituteInvoice 0, ReturnMonth
                            // 6 and no ITCREVERSALDATE scores 1 in the CASE and matches. An
                            // uncancelled type 5 substitute with ReturnMonth 6 scores 2, so it
                            // fails the first arm, and it fails the second arm, which needs
                            // ReturnMonth exactly 7. Any cancelled stage-3 invoice with
                            // ReturnMonth up to 7 matches.
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode IN (65,58))invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                LEFT JOIN RegularDate_Priority_tbl date_prior ON invoice.InvoiceId = date_prior.InvoiceId	
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE IN (65,58) AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 AND ((invoice.InvoiceStage=3
                                                                AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR=" + Fyear + @"
                                                                AND ((invoice.CancelledInvoice=0 AND
                                                                (CASE WHEN(invoice.SubstituteInvoice = 0 AND invoice.InvoiceType IN (1, 2, 3, 4, 13, 17, 19)) THEN 1
                                                                WHEN(invoice.SubstituteInvoice = 1 AND invoice.InvoiceType IN (4, 5)) THEN 2
                                                                WHEN(invoice.InvoiceType IN (20,21,22,23)) THEN 3
                                                                ELSE 0 END )= 1 AND date_prior.ITCREVERSALDATE IS NULL)
                                                                OR ((invoice.CancelledInvoice = 1)))
                                                                )
                                                                OR
                                                                (invoice.InvoiceStage = 3 AND invoice.SubstituteInvoice = 1 AND invoice.InvoiceType IN (4,5) AND invoice.ReturnMonth = " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR=" + Fyear + @"
                                                                )OR (invoice.InvoiceStage=3 
                                                                AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR=" + Fyear + @"
                                                                AND (invoice.CancelledInvoice =1))) LIMIT 1");
                        }                        
                        break;

                        // Appdatatype3 uses the Appdatatype1 queries, except that the amended
                        // check does not require a LinkedInvoiceId.
                        case (int)Constants.AppDataType.Appdatatype3:
                        if (obj_TransactionType == TransactionType.B2BDetails)
                        {
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode IN (65,58))invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE IN (65,58) AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 LIMIT 1");
                        }
                        else if (obj_TransactionType == TransactionType.B2BAmendedDetails)
                        {
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode IN (65,58))invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE IN (65,58) AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 
                                                                AND ((invoice.CancelledInvoice = 1 AND invoice.InvoiceStage = 3 AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR= " + Fyear + @")                                                                
                                                                OR (invoice.InvoiceStage = 3 AND ((invoice.SubstituteInvoice = 1 AND invoice.InvoiceType IN(4, 5)) OR invoice.InvoiceType IN(20, 21, 22, 23)) AND invoice.ReturnMonth <= " + MonthId + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.FYEAR= " + Fyear + @"))  LIMIT 1");

                        }
                        break;
                }
                // The row check below looks up the result by the name GetCFSData, so it relies on
                // the returned table carrying the dictionary key as its name.
                _InvoiceData = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                BrasatiaError.LogActivity("Success");
                // If the DataSet has no table of that name, the string indexer yields null and
                // reading Rows throws. The catch then logs the error and false is returned, as it
                // is when lstQuery was left empty.
                if (_InvoiceData.Tables["GetCFSData"].Rows.Count > 0)
                {
                    checkInvoicebscFetch = true;
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            // true means at least one qualifying invoice id was found; false means none was found
            // or an error occurred. The two cases cannot be told apart from the return value.
            return checkInvoicebscFetch;
        }
        /// <summary>
        /// Check Existence of data in SNO based on Fyear and returnFilingMonth
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="obj_TransactionType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GetSnoData(long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Answers whether any matching invoice exists for the month, following the same
            // pattern as GetCFSData and even reusing its table key.
            DataSet _InvoiceData = new DataSet();
            bool checkInvoicebscFetch = false;
            lstQuery = new Dictionary<string, string>();
            try
            {
                // B2BDetails branches on data type, while HSNSummary uses one query for every data
                // type. Any other transaction type adds no query, and the outcome then depends on
                // what executing an empty dictionary returns.
                if (obj_TransactionType == TransactionType.B2BDetails)
                {
                    switch ((int)ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case (int)Constants.AppDataType.Appdatatype1:
                            // Appdatatype1 looks for non-deleted direction-2 invoices with party
                            // type 59 outside types 20 to 23 that also have ISRETURNUPDATED = 1.
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode = 59)invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE = 59 AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 AND (invoice.INVOICETYPE NOT IN (20,21,22,23)) AND  invoice.ISRETURNUPDATED=1 LIMIT 1");
                            break;
                        case (int)Constants.AppDataType.Appdatatype2:
                            // Appdatatype2 reverses the type test: only invoice types 20 to 23
                            // count, and ISRETURNUPDATED is not checked.
                            lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1 AND invoiceattachment.partytypecode = 59)invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.PARTYTYPE = 59 AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 1 AND (invoice.INVOICETYPE IN (20,21,22,23)) LIMIT 1");
                            break;
                    }

                }
                else if (obj_TransactionType == TransactionType.HSNSummary)
                {

                    // HSNSummary drops the party type filter and asks for PARTYREGTYPE 2 rather
                    // than 1. It otherwise keeps the direction-2, document category 1, non-deleted
                    // and month conditions.
                    lstQuery.Add("GetCFSData", @"SELECT invoice.INVOICEID FROM 
                                                                invoice LEFT JOIN (SELECT invoiceattachment.invoiceid FROM invoiceattachment WHERE
                                                                invoiceattachment.fyear = " + Fyear + @" AND  invoiceattachment.returnfilingmonth= " + MonthId + @" AND
                                                                invoiceattachment.invoicedirection=1
                                                                )invoiceattachment_tbl ON
                                                                invoice.invoiceid=invoiceattachment_tbl.invoiceid
                                                                WHERE invoice.fyear= " + Fyear + @" AND invoice.RETURNFILINGMONTH = " + MonthId + @" AND invoice.assesseeid = " + Assesseeid + @" AND invoice.premiseid = " + PremiseId + @" AND
                                                                invoice.INVOICEDIRECTION=2 AND invoice.DOCUMENTCATEGORY = 1 AND invoice.ISDELETEDINV = 0
                                                                AND invoice.PARTYREGTYPE = 2 LIMIT 1");
                }
                _InvoiceData = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                BrasatiaError.LogActivity("Success");
                // The key GetCFSData is used here too, so the name read here must stay in step
                // with the key given to lstQuery.Add in every branch above.
                if (_InvoiceData.Tables["GetCFSData"].Rows.Count > 0)
                {
                    checkInvoicebscFetch = true;
                }
            }
            catch (Exception ex)
            {
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return checkInvoicebscFetch;
        }
        /// <summary>
        /// Data Fetch for B2B HSN Summary Genration
        /// </summary>
        /// <param name="AsseseeId"></param>
        /// <param name="Premiseid"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <returns></returns>
        public DataSet Get_B2BalldataforSummary(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Writes to the database before it reads. The first entry updates invoice rows, and
            // the second returns item-level rows for the summary; both go to
            // ExecuteQueriesWith_Return_DataSet in one call.
            DataSet dsInvoiceList = new DataSet();

            lstQuery = new Dictionary<string, string>();

            // Both statements share the assessee, premise, year, filing month, stage 3 and
            // RETURNMONTH <= RETURNFILINGMONTH conditions. The update also needs PARTYREGTYPE 1.
            // The select instead excludes cancelled invoices, invoices that are not substitutes
            // and have type 5, 11, 16 or 20 to 23, and substitutes of any type other than 4 or 5.
            try
            {
                // The multi-table UPDATE sets TAXAPPLICABILITY 3, TAXABILITY 6 and MODIFIEDSOURCE
                // 2 on each matching invoice that has at least one item attachment with
                // TAXAPPLICABILITYCODE 97 for the same assessee, premise and invoice. Running it
                // again writes the same values, so repeated calls leave the same state.
                lstQuery.Add("Update_Tax_Status", @"UPDATE invoice,invoiceitemattachment INAATTACH SET 
                                                    invoice.TAXAPPLICABILITY = 3,invoice.TAXABILITY = 6,invoice.MODIFIEDSOURCE = 2
                                                    WHERE (INAATTACH.TAXAPPLICABILITYCODE = 97 AND invoice.ASSESSEEID = INAATTACH.ASSESSEEID 
                                                    AND invoice.PREMISEID = INAATTACH.PREMISEID AND invoice.INVOICEID=INAATTACH.INVOICEID) 
                                                    AND invoice.ASSESSEEID = " + AsseseeId + " AND invoice.PREMISEID = " + Premiseid + " AND invoice.FYEAR = " + Fyear + " AND invoice.RETURNFILINGMONTH = " + Monthid + @" 
                                                    AND invoice.RETURNMONTH <= invoice.RETURNFILINGMONTH AND invoice.INVOICESTAGE=3 AND invoice.PARTYREGTYPE = 1;");

                // TotalTaxAmount is the item's IGST, CGST, SGST and five cess columns summed, when
                // that sum is above zero. Otherwise it is the invoice total minus the taxable
                // value when both are positive, and else 0. Example: zero item tax on an invoice
                // with total 1180 and taxable value 1000 gives 180 on that item row and on each
                // other zero-tax item row of the invoice. A null in any summed column makes the
                // sum null, which also falls through to the invoice-level arm.
                lstQuery.Add("B2BHSNDATAFETCH", @"SELECT 
                                            invoice.assesseeid,invoice.premiseid,invoice.returnfilingmonth,invoice.invoicerefnumber as invoicenumber,
                                            invoice.partycode,invoice.partname,invoice.partygstnumber,invoice.placeofsupply,invoice.financialyear,invoiceitemattachment.invoiceid,
                                            (CASE WHEN(invoice.UNREGCODE IS NOT NULL) THEN nondisptaxpolicy.NONDISABLER 
                                            WHEN(invoice.REGCODE IS NOT NULL) THEN disptaxpolicy.SUPDISABLER END) AS taxapplicability,
                                            Invoiceitemattachment.itemseqno,Invoiceitemattachment.hsnsaccode,Invoiceitemattachment.hsnsacdesc,invoiceitemattachment.uomcode,
                                            invoiceitemattachment.itemcode,invoiceitemattachment.itemdesc,Invoiceitemattachment.quantity,Invoiceitemattachment.taxablevalue,
                                            (CASE WHEN((Invoiceitemattachment.IGST+Invoiceitemattachment.CGST+Invoiceitemattachment.SGST+Invoiceitemattachment.CESS_AD_VALOREM +Invoiceitemattachment.CESS_SPECIFIC+Invoiceitemattachment.CESS_AMT_EXPORT+Invoiceitemattachment.CESS_ADVANCE+Invoiceitemattachment.CESS_NON_ADVOL) >0) THEN (Invoiceitemattachment.IGST+Invoiceitemattachment.CGST+Invoiceitemattachment.SGST+Invoiceitemattachment.CESS_AD_VALOREM +Invoiceitemattachment.CESS_SPECIFIC+Invoiceitemattachment.CESS_AMT_EXPORT+Invoiceitemattachment.CESS_ADVANCE+Invoiceitemattachment.CESS_NON_ADVOL) WHEN(invoice.Invoicetotal>0 AND invoice.Invoicetaxablevalue>0) THEN(invoice.Invoicetotal-invoice.Invoicetaxablevalue) ELSE 0 END) AS TotalTaxAmount FROM invoice 
                                            JOIN invoiceitemattachment ON invoice.Invoiceid=Invoiceitemattachment.Invoiceid AND invoice.assesseeid=Invoiceitemattachment.assesseeid and invoice.premiseid=Invoiceitemattachment.premiseid   
                                            LEFT JOIN (SELECT * FROM TAXAPPLICABILITY WHERE taxapplicabilityid IN (1,2))disptaxpolicy ON(disptaxpolicy.TAXAPPLICABILITYID= invoice.DisbursementPolicy)
                                            LEFT JOIN (SELECT * FROM TAXAPPLICABILITY WHERE taxapplicabilityid IN (10,11))nondisptaxpolicy ON(nondisptaxpolicy.TAXAPPLICABILITYID= invoice.DisbursementPolicy)
                                            WHERE invoice.ASSESSEEID = " + AsseseeId + " AND invoice.PREMISEID = " + Premiseid + " AND invoice.FYEAR = " + Fyear + " AND invoice.RETURNFILINGMONTH = " + Monthid + @"
                                            AND invoice.INVOICESTAGE = 3 AND invoice.RETURNMONTH <= invoice.RETURNFILINGMONTH AND invoice.CANCELLEDINVOICE != 1
                                            AND ((invoice.SUBSTITUTEINVOICE = 0 AND invoice.INVOICETYPE NOT IN (5,11,16,20,21,22,23)) OR (invoice.SUBSTITUTEINVOICE = 1 AND invoice.INVOICETYPE IN (4,5)))
                                            order by invoice.invoicetype,invoice.assesseeid,invoice.premiseid,
                                            invoice.returnfilingmonth,invoicenumber;");
                // The taxapplicability column is NONDISABLER when UNREGCODE is set and the
                // invoice's DisbursementPolicy is 10 or 11. It is SUPDISABLER when only REGCODE is
                // set and the policy is 1 or 2, and null otherwise, because each LEFT JOIN finds a
                // row only for its own policy ids. UNREGCODE takes precedence when both codes are
                // set.
                dsInvoiceList = ExecuteQueriesWith_Return_DataSet(lstQuery, ref webexception);
                BrasatiaError.LogActivity("Success");
            }
            catch (Exception ex)
            {
                // An error from either statement is logged here. Whether the update took effect
                // then depends on how far execution got.
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return dsInvoiceList;
        }
        /// <summary>
        /// Runs the stored procedure fn_returns2a_anually for one assessee, premise and year, then
        /// names the first six result tables. The range MonthFrom to MonthTo becomes twelve int
        /// parameters, each holding its month number when that month is in range and 0 when it is
        /// not. The range may wrap past month 12, as in 10 to 2.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualy(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsGSTR2A = new DataSet();
            // Each variable starts at 0, which is what the procedure receives for a month outside
            // the range. Months 4 to 12 are stored in intJan through intSep in that order, and
            // months 1 to 3 in intOct, intNov and intDec.
            int intApril = 0, intMay = 0, intJune = 0, intJuly = 0, intAug = 0, intSep = 0, intOct = 0, intNov = 0, intDec = 0, intJan = 0, intFeb = 0, intMar = 0;

            // A MonthFrom above 3 starts in the 4-to-12 block. A MonthFrom of 3 or less can only
            // reach months 1 to 3, because its loop sets nothing for 4 or more. Example: 2 to 6
            // sets intNov 2 and intDec 3 and leaves the rest 0.
            if (MonthFrom > 3)
            {
                // A MonthFrom of 13 or more goes to the else branch below, whose loop only sets
                // months 1 to 3, so every slot stays 0.
                if (MonthFrom < 13)
                {
                    // A MonthTo below 4 marks a wrapped range: months MonthFrom to 12 are set here
                    // and months 1 to MonthTo after. Example: 10 to 2 sets intJuly 10, intAug 11
                    // and intSep 12, then intOct 1 and intNov 2.
                    if (MonthTo < 4)
                    {
                        for (int i = MonthFrom; i <= 12; i++)
                        {
                            switch (i)
                            {
                                case 4:
                                    intJan = i;
                                    break;
                                case 5:
                                    intFeb = i;
                                    break;
                                case 6:
                                    intMar = i;
                                    break;
                                case 7:
                                    intApril = i;
                                    break;
                                case 8:
                                    intMay = i;
                                    break;
                                case 9:
                                    intJune = i;
                                    break;
                                case 10:
                                    intJuly = i;
                                    break;
                                case 11:
                                    intAug = i;
                                    break;
                                case 12:
                                    intSep = i;
                                    break;
                            }
                        }
                    }
                    else
                    {
                        // An unwrapped range such as 4 to 9 sets intJan 4 through intJune 9. If
                        // MonthTo is 4 or more but below MonthFrom, as in 9 to 5, the loop does
                        // not run and all slots stay 0. Values above 12 match no case and are
                        // passed over.
                        for (int i = MonthFrom; i <= MonthTo; i++)
                        {
                            switch (i)
                            {
                                case 4:
                                    intJan = i;
                                    break;
                                case 5:
                                    intFeb = i;
                                    break;
                                case 6:
                                    intMar = i;
                                    break;
                                case 7:
                                    intApril = i;
                                    break;
                                case 8:
                                    intMay = i;
                                    break;
                                case 9:
                                    intJune = i;
                                    break;
                                case 10:
                                    intJuly = i;
                                    break;
                                case 11:
                                    intAug = i;
                                    break;
                                case 12:
                                    intSep = i;
                                    break;
                            }
                        }

                    }
                    // Second half of a wrapped range: months 1 up to MonthTo go into intOct,
                    // intNov and intDec.
                    if (MonthTo < 4)
                    {
                        for (int i = 1; i <= MonthTo; i++)
                        {
                            switch (i)
                            {
                                case 1:
                                    intOct = i;
                                    break;
                                case 2:
                                    intNov = i;
                                    break;
                                case 3:
                                    intDec = i;
                                    break;
                            }
                        }
                    }
                }
                else
                {
                    // Reached only when MonthFrom is 13 or more, so i never takes a value from 1
                    // to 3 and nothing is set.
                    for (int i = MonthFrom; i <= MonthTo; i++)
                    {
                        switch (i)
                        {
                            case 1:
                                intOct = i;
                                break;
                            case 2:
                                intNov = i;
                                break;
                            case 3:
                                intDec = i;
                                break;
                        }
                    }
                }

            }
            else
            {
                // For a MonthFrom of 3 or below, months 1 to 3 inside the range are set and any
                // later months are passed over.
                for (int i = MonthFrom; i <= MonthTo; i++)
                {
                    switch (i)
                    {
                        case 1:
                            intOct = i;
                            break;
                        case 2:
                            intNov = i;
                            break;
                        case 3:
                            intDec = i;
                            break;
                    }
                }
            }
            try
            {
                // Only MySQL runs the procedure. The Oracle and MSSQL cases leave _dsGSTR2A as the
                // empty DataSet created above.
                switch (AppDatabasetype)
                {

                    case DatabaseType.MySql:
                        List<MySqlParameter> lstMySqlParameter = new List<MySqlParameter>();

                        // Values go to the procedure as MySqlParameter objects rather than being
                        // written into query text. Each month parameter receives the variable of
                        // the same month name, so @MONTHIDJAN carries 4 when month 4 is in range
                        // and 0 otherwise.
                        lstMySqlParameter.Add(new MySqlParameter("@FYear", (object)Fyear));
                        lstMySqlParameter.Add(new MySqlParameter("@_AssesseeId", (object)AssesseeId));
                        lstMySqlParameter.Add(new MySqlParameter("@_PremiseId", (object)PremiseId));
                        // @MODULESELECT passes the int value of
                        // ApplicationRegistration_DALC.GlobalPartyMasterType.
                        lstMySqlParameter.Add(new MySqlParameter("@MODULESELECT", (object)(int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDOCT", (object)intOct));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDNOV", (object)intNov));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHDEC", (object)intDec));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDJAN", (object)intJan));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHFEB", (object)intFeb));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDMAR", (object)intMar));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDAPR", (object)intApril));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHITMAY", (object)intMay));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHJUNE", (object)intJune));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDJULY", (object)intJuly));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDAUG", (object)intAug));
                        lstMySqlParameter.Add(new MySqlParameter("@MONTHIDSEP", (object)intSep));

                        // The renaming below assigns names by table position 0 to 5. The names
                        // callers see therefore depend on the order in which this call returns the
                        // procedure's result tables.
                        _dsGSTR2A = MYSQLDBConnectivity.ExecuteMySQLStoreProcecdure_With_Name_and_return_Dataset(this, "fn_returns2a_anually", lstMySqlParameter, ref webexception);
                        break;
                    case DatabaseType.Oracle:
                        break;
                    case DatabaseType.MSSQL:
                        break;
                }
                // Tables are renamed by position so callers can use names. Indexing past the last
                // table throws IndexOutOfRangeException, which the catch handles: a DataSet with
                // fewer than six tables keeps the names set so far. The empty DataSet from the
                // Oracle or MSSQL path throws at position 0.
                if (_dsGSTR2A != null)
                {
                    // intdata walks positions 0 to 5 and is advanced after each rename.
                    int intdata = 0;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_REPORT";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                    intdata++;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_REPORT_CREDIT";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                    intdata++;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_REPORT_GENERAL";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                    intdata++;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_ITC_CREDIT";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                    intdata++;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_ITC_GENERAL";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                    intdata++;
                    if (_dsGSTR2A.Tables[intdata] != null)
                    {
                        _dsGSTR2A.Tables[intdata].TableName = "GSTR2A_ANNUAL_ITC_REVERSAL_CREDIT";
                    }
                    else { BrasatiaError.LogActivity("Exception"); }
                }
            }
            catch (Exception ex)
            {
                // The error is logged and the DataSet is returned in whatever state it reached,
                // possibly with only some tables renamed.
                BrasatiaError.LogActivity("Exception");
                BrasatiaError.LogError(Util.GetSLPString(ex));
            }
            return _dsGSTR2A;
        }
    }
}
