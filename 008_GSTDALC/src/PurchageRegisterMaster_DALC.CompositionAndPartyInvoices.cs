/*
 * Builds sets of named SQL texts for one assessee, premise, month and year, and runs each set
 * through ExecuteDataSet to return one DataSet. The queries either list invoices and count
 * invoices and parties, or list the distinct parties that issued invoices. Each method resets the
 * shared lstQuery field and adds entries chosen by the transaction type,
 * ApplicationRegistration_DALC.ApplicationDatatype and
 * ApplicationRegistration_DALC.GlobalPartyMasterType. It then executes all the entries in one
 * call. Failures are caught and logged, not rethrown, so callers get a DataSet in every case.
 */
using System;
using System.Collections.Generic;
using System.Data;
using WebtelException;
using System.Data.SqlClient;
using GSTUtility;
using System.Data.OleDb;
using System.Data.Common;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC: BaseDALC
   {

        /// <summary>
        /// Returns the period's invoice list together with invoice and party counts. Proforma and
        /// ModifiedBill share one set of queries, and ModifiedandCancelBill adds IS_ACTIVE=3
        /// filters to the counts. Any other transaction type leaves lstQuery empty before
        /// ExecuteDataSet runs.
        /// </summary>
        public DataSet GetDataInvoiceslist_CompositionDealer(long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref WebtelException.WebtelException webexception)
        {

            // If ExecuteDataSet throws, this empty DataSet is what the method returns, because the
            // assignment below never happens.
            DataSet dsData = new DataSet();
            // lstQuery is an instance field shared with the other methods, so a fresh dictionary
            // here drops queries left from an earlier call. Two calls on one instance at the same
            // time would overwrite each other's queries.
            lstQuery = new Dictionary<string, string>();
            try
            {

                if (obj_TransactionType == TransactionType.proforma || obj_TransactionType == TransactionType.ModifiedBill)
            {

                    // The procedure takes month, year, assessee and premise in that order: MonthId
                    // 4, Assesseeid 10 and PremiseId 7 give EXEC GST_SP_NEW_GET_INVOICE_LIST 4,
                    // then Fyear, then 10, 7. Dictionary.Add throws on a repeated key, so each key
                    // may be added only once per call.
                    lstQuery.Add("Fetch_Invoice_ALL", "EXEC GST_SP_NEW_GET_INVOICE_LIST " + MonthId + ", " + Fyear + ", " + Assesseeid + ", " + PremiseId);
                    lstQuery.Add("GET_COUNT_Fetch_Invoice_ALL", "EXEC GST_SP_NEW_GET_INVOICE_LIST " + MonthId + ", " + Fyear + ", " + Assesseeid + ", " + PremiseId);


                    // Only Oracle11g and MSSQL2012 get an invoice count; any other database type
                    // adds no CountInvoices_ALL entry.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.Oracle11g)
                    {
                        // COUNT(*) counts joined rows, so an invoice is counted once for each
                        // VEW_LEDGER_FOR_LIST row that shares its ASSESSESSEE_CD, and not at all
                        // when there is none. The period is matched on the MONTHID and YEAR
                        // columns, not on INVOICE_DATE.
                        lstQuery.Add("CountInvoices_ALL", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + "");
                        // Under Oracle, a second count with the same filter is stored under its
                        // own key.
                        lstQuery.Add("CountInvoices_Oracle", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + "");

                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MSSQL2012)
                    {
                        // The SQL Server form also requires the year part of INVOICE_DATE to equal
                        // the row's YEAR column, so an invoice whose date year differs from its
                        // stored YEAR is left out.
                        lstQuery.Add("CountInvoices_ALL", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + "  and DATEPART(YEAR,INVOICE_DATE)=YEAR");

                    }

                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                    {
                        // Counts distinct PARTY_ID values among invoices dated in month MonthId of
                        // year Fyear; NULL party ids are not counted. LINK_SB_NO must equal the
                        // empty string, and a NULL LINK_SB_NO does not satisfy that.
                        lstQuery.Add("GetPartycount", "SELECT COUNT(DISTINCT PARTY_ID) AS PartyCount FROM TBL_INVOICE_MASTER IM	where IM.ASSESSESSEE_CD = " + Assesseeid + " and IM.PREMISESD_CD = " + PremiseId + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + MonthId + " and IM.LINK_SB_NO = ''");
                    }
                    else
                    {
                        // The text matches the PartyMapping branch, so the party master type does
                        // not change this count.
                        lstQuery.Add("GetPartycount", "SELECT COUNT(DISTINCT PARTY_ID) AS PartyCount FROM TBL_INVOICE_MASTER IM	where IM.ASSESSESSEE_CD = " + Assesseeid + " and IM.PREMISESD_CD = " + PremiseId + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + MonthId + " and IM.LINK_SB_NO = ''");

                    }



                }
                else if (obj_TransactionType == TransactionType.ModifiedandCancelBill)
                {
                    // ModifiedandCancelBill runs the same invoice-list procedure; the IS_ACTIVE
                    // filter applies only to the counts below.
                    lstQuery.Add("Fetch_Invoice_ALL", "EXEC GST_SP_NEW_GET_INVOICE_LIST " + MonthId + ", " + Fyear + ", " + Assesseeid + ", " + PremiseId);
                    lstQuery.Add("GET_COUNT_Fetch_Invoice_ALL", "EXEC GST_SP_NEW_GET_INVOICE_LIST " + MonthId + ", " + Fyear + ", " + Assesseeid + ", " + PremiseId);
                    if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.Oracle11g)
                    {
                        // IS_ACTIVE=3 limits this count to invoices with that status value.
                        lstQuery.Add("CountInvoices_ALL", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + " AND IS_ACTIVE=3");
                        // This Oracle-only count has no IS_ACTIVE filter, so it covers every
                        // invoice of the period, while CountInvoices_ALL covers only IS_ACTIVE=3.
                        lstQuery.Add("CountInvoices_Oracle_Cancelled", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + "");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MSSQL2012)
                    {
                        // Unlike the proforma branch, the SQL Server count here has no DATEPART
                        // year check, only the IS_ACTIVE=3 filter.
                        lstQuery.Add("CountInvoices_ALL", "SELECT COUNT(*) invoicecount FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST LM ON LM.ASSESSESSEE_CD=IM.ASSESSESSEE_CD WHERE MONTHID=" + MonthId + " AND YEAR=" + Fyear + " AND IM.ASSESSESSEE_CD=" + Assesseeid + " AND IM.PREMISESD_CD=" + PremiseId + " AND IS_ACTIVE=3");
                    }

                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                    {
                        // Same distinct-party count as in the first branch, further limited to
                        // IS_ACTIVE=3.
                        lstQuery.Add("GetPartycount", "SELECT COUNT(DISTINCT PARTY_ID) AS PartyCount  FROM TBL_INVOICE_MASTER IM	where IM.ASSESSESSEE_CD = " + Assesseeid + " and IM.PREMISESD_CD = " + PremiseId + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + MonthId + " and IS_ACTIVE=3 and IM.LINK_SB_NO = ''");
                    }
                    else
                    {
                        lstQuery.Add("GetPartycount", "SELECT COUNT(DISTINCT PARTY_ID) AS PartyCount  FROM TBL_INVOICE_MASTER IM	where IM.ASSESSESSEE_CD = " + Assesseeid + " and IM.PREMISESD_CD = " + PremiseId + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + MonthId + " and IS_ACTIVE=3 and IM.LINK_SB_NO = ''");

                    }

                }

                // Every queued query goes to ExecuteDataSet in one call, together with
                // webexception; this method never sets webexception itself.
                dsData = ExecuteDataSet(lstQuery, ref webexception);
                // The exit trace is written only when execution returns without throwing.
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXIT);
            }
            catch (Exception ex)
            {
                // The exception is logged as a trace marker plus a full stack trace and then
                // swallowed, so the returned DataSet alone does not show that a failure happened.
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXCEP);
                ApplicationReferences.GSTLogger.LogError(WebtelError, ExceptionHandling.GetTrace(ex));
            }
            return dsData;

        }
        /// <summary>
        /// Lists each distinct party with an invoice for the assessee and premise in the given
        /// month. Only proforma and ModifiedandCancelBill queue a query. Ids arrive as double, and
        /// a whole value such as 10 is written into the SQL as 10.
        /// </summary>
        public DataSet GetPartyWithInvoice(double AsseseeId, double Premiseid, int Fyear, int Monthid, TransactionType obj_TransType, ref WebtelException.WebtelException webexception)
        {

            DataSet dsData = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {
                // Both transaction branches queue identical texts, so the type only decides
                // whether a query is queued at all; neither branch filters on IS_ACTIVE.
                if (obj_TransType == TransactionType.proforma)
                {
                    // With PartyMapping, parties come from TBL_PARTY_DETAIL joined on PARTY_ID;
                    // otherwise they come from VEW_LEDGER_FOR_LIST, joined on PARTY_LEDGER_ID
                    // against the view's ASSESSESSEE_CD.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                    {
                        // PARTY_NM is returned as name, underscore and id, so a party named ABC
                        // with PARTY_ID 42 shows as ABC_42. DISTINCT removes the repeats that
                        // several invoices from one party would produce, and the period comes from
                        // INVOICE_DATE through DATEPART.
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID ,PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN TBL_PARTY_DETAIL PM ON IM.PARTY_ID=PM.PARTY_ID where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);

                    }
                    else
                    {
                        // Here PARTY_ID and PARTY_NM are the ledger view's columns, and invoices
                        // whose PARTY_LEDGER_ID has no view row drop out of the inner join.
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST PM ON IM.PARTY_LEDGER_ID=PM.ASSESSESSEE_CD where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);

                    }

                }
                else if (obj_TransType == TransactionType.ModifiedandCancelBill)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                    {

                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN TBL_PARTY_DETAIL PM ON IM.PARTY_ID=PM.PARTY_ID where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);
                    }
                    else
                    {
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST PM ON IM.PARTY_LEDGER_ID=PM.ASSESSESSEE_CD where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);

                    }
                }

                // Runs the single Fetch_Party_With_Invoice query, or an empty dictionary when the
                // transaction type matched neither branch.
                dsData = ExecuteDataSet(lstQuery, ref webexception);
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXIT);
            }
            catch (Exception ex)
            {
                // As in the method above, the failure is logged and swallowed, and the empty
                // DataSet created at the start is returned if ExecuteDataSet threw.
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXCEP);
                ApplicationReferences.GSTLogger.LogError(WebtelError, ExceptionHandling.GetTrace(ex));
            }
            return dsData;

        }
        /// <summary>
        /// Queues the same query texts as GetPartyWithInvoice, under the same key and for the same
        /// transaction types, so equal arguments send the same SQL.
        /// </summary>
        public DataSet GetPartyWithInvoice_Composition(double AsseseeId, double Premiseid, int Fyear, int Monthid, TransactionType obj_TransType, ref WebtelException.WebtelException webexception)
        {

            DataSet dsData = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {
                if (obj_TransType == TransactionType.proforma)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                    {
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID ,PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN TBL_PARTY_DETAIL PM ON IM.PARTY_ID=PM.PARTY_ID where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);
                    }
                    else
                    {
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST PM ON IM.PARTY_LEDGER_ID=PM.ASSESSESSEE_CD where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);
                    }
                }
                else if (obj_TransType == TransactionType.ModifiedandCancelBill)
                {

                    // As in GetPartyWithInvoice, PartyMapping selects TBL_PARTY_DETAIL and any
                    // other party master type selects the ledger view.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == (GSTUtility.PartyMasterType)(int)GSTUtility.PartyMasterType.PartyMapping)
                {
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN TBL_PARTY_DETAIL PM ON IM.PARTY_ID=PM.PARTY_ID where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);
                    }
                    else
                    {
                        lstQuery.Add("Fetch_Party_With_Invoice", "SELECT DISTINCT PM.PARTY_ID , PM.PARTY_NM+'_'+CONVERT(VARCHAR(15),PM.PARTY_ID) PARTY_NM FROM TBL_INVOICE_MASTER IM INNER JOIN VEW_LEDGER_FOR_LIST PM ON IM.PARTY_LEDGER_ID=PM.ASSESSESSEE_CD where IM.ASSESSESSEE_CD = " + AsseseeId + " and IM.PREMISESD_CD = " + Premiseid + " and datePart(year,invoice_date) = " + Fyear + " and datePart(month,invoice_date) = " + Monthid);

                    }
            }

                // ExecuteDataSet receives only the one party query here, and webexception passes
                // straight through to it.
                dsData = ExecuteDataSet(lstQuery, ref webexception);
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXIT);
            }
            catch (Exception ex)
            {
                ApplicationReferences.GSTLogger.LogAppTrace(WebtelError, Resource_DALC.RESP_EXCEP);
                ApplicationReferences.GSTLogger.LogError(WebtelError, ExceptionHandling.GetTrace(ex));
            }
            // Returns the filled DataSet, or the empty one created at the start when
            // ExecuteDataSet threw.
            return dsData;

        }
    }
}
