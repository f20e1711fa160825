/*
 * Runs SQL text against GST return data for one registrant (RegID), premise, financial year and
 * month. It returns either per-table counts and row sets for return summaries, or a yes/no answer:
 * whether a return was recorded, or whether item rows match a return type's validation queries.
 * The public methods share one path. Each replaces the shared QueryCollection with a fresh
 * dictionary, adds one SQL text per key, passes the dictionary to dataGenerator.ExecuteDataSet and
 * then logs through brasatiaWriter. Result tables are read back by the same keys. Exceptions
 * inside the try blocks are logged and swallowed, so callers get a default or partly built result
 * instead.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MySql.Data.MySqlClient;
using BrasatiaException;
using GSTUtility;
using System.Data;



namespace GSTDALC
{
    public partial class GST_Returns_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the key-to-SQL map for the call in progress. Each public method assigns a new
        /// dictionary before adding entries, so keys from an earlier call never carry over.
        /// Dictionary.Add throws ArgumentException on a repeated key, so every key added within one
        /// method must be distinct. Such an exception would be caught and logged, and the method
        /// would return its default result. The keys are also the names under which result tables
        /// are read from the DataSet.
        /// </summary>
        Dictionary<string, string> QueryCollection;

        /// <summary>
        /// Does no work beyond passing the application context to the BaseDALC constructor. The
        /// query methods depend on that context and on static ApplicationRegistration_DALC
        /// settings, not on anything set here.
        /// </summary>
        public GST_Returns_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }


        /// <summary>
        /// Returns true when t_Return holds at least one row for the given registrant, premise, FY,
        /// month, return type and action. The two enums are written as their integer values. Result
        /// starts false and is set only after the table is read. Any failure, such as a query
        /// error, an absent result table or a null DataSet, ends in the catch and returns false,
        /// the same answer as no matching row. webexception is handed to ExecuteDataSet by
        /// reference and is not set by this method itself.
        /// </summary>
        public bool CheckIfReturnFiled(long AssesseeId, long PremiseId, int Fyear,int MonthId ,ReturnType objReturnType, ReturnAction objReturnAction,ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            DataSet ds = new DataSet();
            // Created before the try, so the field is replaced for this call even if building the
            // query text later throws.
            QueryCollection = new Dictionary<string, string>();


            try
            {

                // Only MonthId is selected because the answer depends on row presence, not
                // content. Every value is placed inside single quotes except the ReturnAction
                // integer, which is appended bare. For example, an objReturnType with underlying
                // value 2 and an objReturnAction with value 1 produce "Returntype = '2' and
                // ReturnAction = 1".
                QueryCollection.Add("SelectRetrunFiled", " Select MonthId from t_Return where RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + Fyear + "' and MonthId = '" + MonthId + "' and Returntype = '" + ((int)objReturnType) + "' and ReturnAction = " + ((int)objReturnAction));

                // The key SelectRetrunFiled is the name under which the result table is read on
                // the next lines. Renaming the key without renaming the lookup makes ds.Tables
                // return null; the Rows access then throws and the method returns false.
                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                // The same label is logged on the success path and in the catch, and BrasatiaError
                // is passed as it stands. A log line with this label alone therefore does not show
                // which path ran.
                brasatiaWriter.Writelog(BrasatiaError, "CheckIfReturnType");

                // Any count above zero gives true, so two matching rows give the same answer as
                // one.
                if (ds.Tables["SelectRetrunFiled"].Rows.Count > 0)
                {
                    Result = true;
                }


            }

            catch (Exception rtne)
            {
                // The catch writes the same label as the success path, then records the exception
                // text through GetThrowMessage. Nothing is rethrown. No statement after Result =
                // true can throw, so a failure here always leaves Result false.
                brasatiaWriter.Writelog(BrasatiaError, "CheckIfReturnType");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
                

            }
            return Result;


        }

        /// <summary>
        /// Uses the same t_Return filter as CheckIfReturnFiled but selects every column, so the
        /// caller receives the matching rows themselves. The returned DataSet is whatever
        /// ExecuteDataSet produced. If an exception occurs before that assignment, the caller gets
        /// the empty DataSet created here, which has no SelectRetrunFiled table. Callers should
        /// test ds.Tables["SelectRetrunFiled"] for null before reading rows.
        /// </summary>
        public DataSet GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ReturnAction objReturnAction,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {

                // Reuses the key SelectRetrunFiled, so the detail rows arrive in a table of that
                // name. Code that reads this method's result must use this exact key.
                QueryCollection.Add("SelectRetrunFiled", " Select * from t_Return where RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + Fyear + "' and MonthId = '" + MonthId + "' and Returntype = '" + ((int)objReturnType) + "' and ReturnAction = " + ((int)objReturnAction));

                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "CheckIfReturnType");



            }

            catch (Exception rtne)
            {

                brasatiaWriter.Writelog(BrasatiaError, "CheckIfReturnType");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
                

            }
            // ds is returned without a null check, so a null from ExecuteDataSet reaches the
            // caller unchanged.
            return ds;
        }



        /// <summary>
        /// Collects, in a single ExecuteDataSet call, the figures a GSTR1 summary needs for one
        /// month. Most keys map to a SELECT count(0) over one sales table, split into non-amended
        /// and amended rows where the table has an amend flag. Each count comes back as a one-row,
        /// one-column table, read for example as ds.Tables["selectCDNHeader"].Rows[0][0]. IN and
        /// INAmend are the exception: they return invoice ids, not counts. On failure before the
        /// assignment, an empty DataSet with none of these tables is returned.
        /// </summary>
        public DataSet GetGSTR1Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {
                // IN is a parenthesised subquery returning B2B_InvoiceId values of non-deleted,
                // non-amended invoices for the period. It is added to the dictionary like any
                // other entry and sent with the counts.
                QueryCollection.Add("IN", "(SELECT B2B_InvoiceId  FROM  t_sales_b2b_invoice_header where is_deleted !='Y' and RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId  = '" + MonthId + "' and B2B_IsAmended='N')");

                // INAmend drops the B2B_IsAmended filter, so it returns every non-deleted invoice
                // id of the month, amended or not. With three invoices of which one is amended, IN
                // yields two ids and INAmend yields three.
                QueryCollection.Add("INAmend", "(SELECT B2B_InvoiceId  FROM  t_sales_b2b_invoice_header where is_deleted !='Y' and  RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId  = '" + MonthId + "')");

                // Counts amended B2B invoices only. Non-amended B2B invoices are not counted
                // separately here; they appear only as the ids returned by IN. The trailing
                // semicolon is part of the text sent for this key.
                QueryCollection.Add("selectB2BInvoiche", "SELECT count(0) from  t_sales_b2b_invoice_header where is_deleted != 'Y' and B2B_IsAmended='Y' and RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId  = '" + MonthId + "';");

                // t_sales_cdnr_header is counted twice: selectCDNHeader with CDNR_IsAmend = 'N'
                // and selectCDNAeHeader with 'Y'. A row whose flag holds any other value falls in
                // neither count. These header tables name the premise column PremId, while
                // t_sales_b2b_invoice_header uses PremiseId, so a filter copied between them needs
                // the column renamed.
                QueryCollection.Add("selectCDNHeader", "SELECT count(0) from t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and CDNR_IsAmend = 'N'");

                QueryCollection.Add("selectCDNAeHeader", "SELECT count(0) from  t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted != 'Y' and CDNR_IsAmend = 'Y'");

                // t_sales_cdn_unregd_header gets the same non-amended/amended pair, split on
                // CDNUR_IsAmend.
                QueryCollection.Add("selectCDNUHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y'  and CDNUR_IsAmend = 'N'");

                QueryCollection.Add("selectCDNUAeHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and CDNUR_IsAmend = 'Y'");

                // t_sales_b2cs_header has no amend split; the single count covers all of its
                // non-deleted rows for the month.
                QueryCollection.Add("selectB2CSHeader", "SELECT count(0) from t_sales_b2cs_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' ");

                // t_sales_tax_header is split on TTaxH_IsAmend into SelectAATHeder ('N') and
                // SelectAATAeHeder ('Y'). Callers look the tables up by these exact spellings, so
                // a key cannot be changed here without changing every reader.
                QueryCollection.Add("SelectAATHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'N'");

                QueryCollection.Add("SelectAATAeHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'Y'");

                // t_sales_tax_ceess is split the same way on TTC_IsAmend. These counts are
                // independent of the t_sales_tax_header counts, so a row in each table is counted
                // once under each pair of keys.
                QueryCollection.Add("SelectATCAHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'N'");

                QueryCollection.Add("SelectATCAeHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'Y'");

                // The HSN summary table identifies the registrant by PartyMstrId instead of RegID,
                // and spells the month column MonthID. AssesseeId is bound to that column.
                QueryCollection.Add("SelectHSNHeader", "SELECT count(0) from t_sales_hsn_summary where PartyMstrId ='" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthID = '" + MonthId + "' and IsDeleted != 'Y'");

                // t_sales_docsissued has no amend flag, so only the deleted filter and the period
                // limit the count.
                QueryCollection.Add("SelectDocsHeader", "SELECT count(0) from t_sales_docsissued where RegID = '" + AssesseeId + "'  and PremId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y'");

                // Counts every t_sales_ecom_invoice_header row of the period, with no deleted
                // filter. MonthId is appended without quotes, unlike the other month comparisons
                // in this method.
                QueryCollection.Add("selectEcomInvoice", "SELECT count(0) from t_sales_ecom_invoice_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = " + MonthId);

                // t_sales_org_destination_state_details is counted the same way: all rows of the
                // month, MonthId unquoted.
                QueryCollection.Add("selectOrgDestination", "SELECT count(0) from t_sales_org_destination_state_details where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = " + MonthId);



                // All sixteen entries, the two id subqueries and fourteen counts, go to
                // ExecuteDataSet together and are read back by their keys.
                ds = dataGenerator.ExecuteDataSet(this, QueryCollection,ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");

            }
            catch (Exception rtne)
            {
                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
                

            }

            return ds;
        }




        /// <summary>
        /// Uses the same sixteen keys and tables as GetGSTR1Summary, so the same key lookups work
        /// on either result. Each month filter is MonthId BETWEEN Str_MonthId AND End_MonthId
        /// instead of equality. For numeric month values BETWEEN includes both ends: Str_MonthId 4
        /// and End_MonthId 6 cover months 4, 5 and 6 within the single Fyear. The bounds are not
        /// reordered, so a start above the end matches nothing and every count is 0.
        /// </summary>
        public DataSet GetGSTR1SummaryQtrly(long AssesseeId, long PremiseId, int Fyear, int Str_MonthId, int End_MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {
                // The range also applies inside the IN and INAmend subqueries, so they return
                // invoice ids from every month in the range, not only the first.
                QueryCollection.Add("IN", "(SELECT B2B_InvoiceId  FROM  t_sales_b2b_invoice_header where is_deleted !='Y' and RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and B2B_IsAmended='N')");

                QueryCollection.Add("INAmend", "(SELECT B2B_InvoiceId  FROM  t_sales_b2b_invoice_header where is_deleted !='Y' and  RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "')");

                QueryCollection.Add("selectB2BInvoiche", "SELECT count(0) from  t_sales_b2b_invoice_header where is_deleted != 'Y' and B2B_IsAmended='Y' and RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "';");

                QueryCollection.Add("selectCDNHeader", "SELECT count(0) from t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and CDNR_IsAmend = 'N'");

                QueryCollection.Add("selectCDNAeHeader", "SELECT count(0) from  t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted != 'Y' and CDNR_IsAmend = 'Y'");

                QueryCollection.Add("selectCDNUHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y'  and CDNUR_IsAmend = 'N'");

                QueryCollection.Add("selectCDNUAeHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and CDNUR_IsAmend = 'Y'");

                QueryCollection.Add("selectB2CSHeader", "SELECT count(0) from t_sales_b2cs_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' ");

                QueryCollection.Add("SelectAATHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'N'");

                QueryCollection.Add("SelectAATAeHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'Y'");

                QueryCollection.Add("SelectATCAHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'N'");

                QueryCollection.Add("SelectATCAeHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'Y'");

                // The HSN count applies its range to MonthID, the spelling this table uses, and
                // still matches the registrant on PartyMstrId.
                QueryCollection.Add("SelectHSNHeader", "SELECT count(0) from t_sales_hsn_summary where PartyMstrId ='" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthID Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted != 'Y'");

                QueryCollection.Add("SelectDocsHeader", "SELECT count(0) from t_sales_docsissued where RegID = '" + AssesseeId + "'  and PremId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "' and IsDeleted !='Y'");

                // Here the ecom invoice and org-destination bounds are quoted, while the monthly
                // method appends MonthId bare for these two tables.
                QueryCollection.Add("selectEcomInvoice", "SELECT count(0) from t_sales_ecom_invoice_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "'");

                QueryCollection.Add("selectOrgDestination", "SELECT count(0) from t_sales_org_destination_state_details where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId Between '" + Str_MonthId + "' AND '" + End_MonthId + "'");


                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");

            }
            catch (Exception rtne)
            {

                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
                
            }

            return ds;
        }


        /// <summary>
        /// Builds the GSTR2 purchase summary for one month in one ExecuteDataSet call. It returns
        /// three things: PurchaseGST2, a row set of invoice ids that have header, item-value and
        /// input-credit rows; a set of per-table counts; and PreviousReturn, the GSTR2 ACTUAL
        /// t_Return row of the month before. The tables feeding PurchaseGST2 depend on the static
        /// ApplicationRegistration_DALC.GlobalPartyMasterType, so identical arguments can give
        /// different row sets under different registrations.
        /// </summary>
        public DataSet GetGSTR2Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {

                // General party masters read the t_purchase_b2b_* tables keyed by B2B_InvoiceId;
                // any other type reads t_purchase_ecommerce_* keyed by Eco_InvoiceId. Inside each
                // family, GlobalPartyLevel picks among 1, 2 and any other value. Every path adds
                // exactly one PurchaseGST2 entry, so the key is always present once.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.General)
                {
                    if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 1)
                    {
                        // Joins three derived tables on the invoice id. PInvHdr keeps header rows
                        // with is_deleted 'N' and PO_IsReversedCharge 'N'. PoTaxVal pairs
                        // item-value rows with headers on RegID, premise, FY and MonthId, and
                        // PoTaxValueInput does the same with input-credit rows. An id survives
                        // only if all three supply it, and it appears once for each matching
                        // combination. The input-credit table names its premise column PremId,
                        // while the header and item-value tables use PremiseId.
                        QueryCollection.Add("PurchaseGST2", "Select * from    (Select B2B_InvoiceId  from t_purchase_b2b_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  B2B_InvoiceId from t_purchase_b2b_itemvalue ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.B2B_InvoiceId = PoTaxVal.B2B_InvoiceId join (Select  B2B_InvoiceId from t_purchase_b2b_inputcredit ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.B2B_InvoiceId = PoTaxValueInput.B2B_InvoiceId");
                    }
                    else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
                    {
                        QueryCollection.Add("PurchaseGST2", "Select * from    (Select B2B_InvoiceId  from t_purchase_b2b_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  B2B_InvoiceId from t_purchase_b2b_itemvalue ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.B2B_InvoiceId = PoTaxVal.B2B_InvoiceId join (Select  B2B_InvoiceId from t_purchase_b2b_inputcredit ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.B2B_InvoiceId = PoTaxValueInput.B2B_InvoiceId");
                    }
                    else
                    {
                        QueryCollection.Add("PurchaseGST2", "Select * from    (Select B2B_InvoiceId  from t_purchase_b2b_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  B2B_InvoiceId from t_purchase_b2b_itemvalue ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.B2B_InvoiceId = PoTaxVal.B2B_InvoiceId join (Select  B2B_InvoiceId from t_purchase_b2b_inputcredit ptcv join t_purchase_b2b_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.B2B_InvoiceId = PoTaxValueInput.B2B_InvoiceId");
                    }
                }
                else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 1)
                {
                    // The same three-part join over the ecommerce purchase header, item-value and
                    // input-credit tables. The structure matches the b2b query; only the table
                    // names and the Eco_InvoiceId column differ.
                    QueryCollection.Add("PurchaseGST2", "Select * from    (Select Eco_InvoiceId  from t_purchase_ecommerce_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  Eco_InvoiceId from t_purchase_ecommerce_itemvalue ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.Eco_InvoiceId = PoTaxVal.Eco_InvoiceId join (Select  Eco_InvoiceId from t_purchase_ecommerce_inputcredit ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.Eco_InvoiceId = PoTaxValueInput.Eco_InvoiceId");
                }
                else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
                {
                    QueryCollection.Add("PurchaseGST2", "Select * from    (Select Eco_InvoiceId  from t_purchase_ecommerce_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  Eco_InvoiceId from t_purchase_ecommerce_itemvalue ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.Eco_InvoiceId = PoTaxVal.Eco_InvoiceId join (Select  Eco_InvoiceId from t_purchase_ecommerce_inputcredit ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.Eco_InvoiceId = PoTaxValueInput.Eco_InvoiceId");
                }
                else
                {
                    QueryCollection.Add("PurchaseGST2", "Select * from    (Select Eco_InvoiceId  from t_purchase_ecommerce_invoice_header where is_deleted ='N' and PO_IsReversedCharge ='N' and RegID ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' ) PInvHdr join (Select  Eco_InvoiceId from t_purchase_ecommerce_itemvalue ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxVal on PInvHdr.Eco_InvoiceId = PoTaxVal.Eco_InvoiceId join (Select  Eco_InvoiceId from t_purchase_ecommerce_inputcredit ptcv join t_purchase_ecommerce_invoice_header  purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremiseId and ptcv.FY = purch.FY and ptcv.MonthId = purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY = '" + Fyear + "' and ptcv.MonthId = '" + MonthId + "') PoTaxValueInput on PInvHdr.Eco_InvoiceId = PoTaxValueInput.Eco_InvoiceId");
                }

                // The entries from here on do not depend on party type. PurchseCR and PurchseCUR
                // count non-deleted, non-amended rows of the cdnr and cdnur purchase headers,
                // where IsDeleted and the amend flag must both be 'N'.
                QueryCollection.Add("PurchseCR", "Select  count(0) from t_purchase_cdnr_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='N'");
                QueryCollection.Add("PurchseCUR", "Select count(0) from t_purchase_cdnur_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='N' ");
                QueryCollection.Add("PurchseIMPS", "Select  count(0) from t_purchase_imps_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted != 'N' and ImpS_IsAmend != 'N'");
                QueryCollection.Add("PurchseIMPG", "Select count(0) from  t_purchase_impg_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted != 'N' ");
                QueryCollection.Add("PurchseISD", "Select count(0)  from t_purchase_isd2_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted !='N' and ISD2_IsAmend != 'N'");
                QueryCollection.Add("PurchseTXP", "Select  count(0) from t_purchase_tx_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted !='N' and TransP_IsAmend !='N'");
                // PurchseNIL counts non-deleted nil headers of the month; this table has no amend
                // split.
                QueryCollection.Add("PurchseNIL", "Select count(0)  from t_purchase_nil_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' ");
                // PurchseEXP and PurchseEXPA both count t_purchase_tx_header, split on its IsAmend
                // column into 'N' and 'Y'. This is the same table PurchseTXP counts through
                // TransP_IsAmend.
                QueryCollection.Add("PurchseEXP", "Select count(0) from t_purchase_tx_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and IsAmend ='N'");
                QueryCollection.Add("PurchseEXPA", "Select count(0) from t_purchase_tx_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and IsAmend ='Y'");
                // The purchase HSN count, like the sales one, matches the registrant on
                // PartyMstrId, and it has no deleted filter.
                QueryCollection.Add("PurchseHsn", "Select  count(0)  from t_purchase_hsn_summary  where PartyMstrId ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "'");
                // The keys ending in Amed require both the table's amend flag and AmendmentStatus
                // to be 'Y'. For cdnr and cdnur, the non-amended count needs the amend flag 'N'. A
                // row flagged amended but with AmendmentStatus 'N' is therefore in neither of
                // those two counts.
                QueryCollection.Add("PurchseIMPSAmed", "Select  count(0) from t_purchase_imps_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and ImpS_IsAmend = 'Y' AND AmendmentStatus ='Y'");
                QueryCollection.Add("PurchseIMPGAmed", "Select count(0) from  t_purchase_impg_header where IsDeleted != 'N' and ImpG_IsAmend = 'Y' AND AmendmentStatus ='Y' and FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId = " + MonthId);
                QueryCollection.Add("PurchseISDAmed", "Select  count(0)  from t_purchase_isd2_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and Isd2_IsAmend ='Y' AND AmendmentStatus ='Y'");
                // PurchseISDHsn counts every t_purchase_isd2_item_value row of the period, with no
                // deleted or amend condition.
                QueryCollection.Add("PurchseISDHsn", "Select  count(0)  from t_purchase_isd2_item_value  where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "'");
                QueryCollection.Add("PurchseCRAmed", "Select  count(0) from t_purchase_cdnr_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='Y' AND AmendmentStatus ='Y'");
                QueryCollection.Add("PurchseCURAmed", "Select  count(0) from t_purchase_cdnur_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='Y' AND AmendmentStatus ='Y'");

                // Works out the previous period for the PreviousReturn lookup. PrevFyear needs no
                // initial value because the if/else below assigns it on both paths.
                int PrevFyear;
                int PrevMonthId = 0;
                // Month ids wrap from 1 back to 12, so MonthId 1 looks up month 12, and any other
                // month steps back by one (MonthId 7 gives 6). A MonthId of 0 is not rejected; it
                // yields PrevMonthId -1.
                if (MonthId == 1)
                {
                    PrevMonthId = 12;
                }
                else
                {
                    PrevMonthId = MonthId - 1;
                }
                // The financial year changes at month 4. MonthId 4 looks up month 3 of Fyear - 1,
                // while MonthId 1 looks up month 12 of the same Fyear, so months 1 to 3 are
                // treated as the last months of a financial year.
                if (MonthId == 4)
                {
                    PrevFyear = Fyear - 1;
                }
                else
                {
                    PrevFyear = Fyear;
                }

                // Reads the GSTR2 ACTUAL t_Return row of the previous period. An empty
                // PreviousReturn table means no such return is recorded for that month.
                QueryCollection.Add("PreviousReturn", " Select * from t_Return where RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + PrevFyear + "' and MonthId = '" + PrevMonthId + "' and Returntype = '" + ((int)ReturnType.GSTR2) + "' and ReturnAction = " + ((int)ReturnAction.ACTUAL));


                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");

            }
            catch (Exception rtne)
            {
                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
            }

            return ds;
        }




        /// <summary>
        /// Assembles a GSTR3B summary for one month from four groups: the GSTR1-style sales counts,
        /// the GSTR2-style purchase counts, three t_purchase_usb2b_* counts, and the previous
        /// period's GSTR3B ACTUAL t_Return row. Unlike GetGSTR2Summary, no entry depends on party
        /// type or party level. If an exception occurs before ExecuteDataSet returns, an empty
        /// DataSet comes back.
        /// </summary>
        public DataSet GetGSTR3Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {
                // sales3B and sales3BAmend are complete statements returning B2B_InvoiceId rows of
                // non-deleted invoices for the month. They are not counts and, unlike IN and
                // INAmend, are not wrapped in parentheses.
                QueryCollection.Add("sales3B", "Select B2B_InvoiceId  from t_sales_b2b_invoice_header where is_deleted !='Y' and RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + Fyear + "' and MonthId = '" + MonthId + "' ");
                QueryCollection.Add("sales3BAmend", "Select B2B_InvoiceId  from t_sales_b2b_invoice_header where is_deleted !='Y' and RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + Fyear + "' and MonthId = '" + MonthId + "'");
                // The sales count keys and SQL match GetGSTR1Summary, so code that reads those
                // tables by key works on this result as well.
                QueryCollection.Add("selectCDNHeader", "SELECT count(0) from t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and CDNR_IsAmend = 'N'");
                QueryCollection.Add("selectCDNAeHeader", "SELECT count(0) from  t_sales_cdnr_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted != 'Y' and CDNR_IsAmend = 'Y'");
                QueryCollection.Add("selectCDNUHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y'  and CDNUR_IsAmend = 'N'");
                QueryCollection.Add("selectCDNUAeHeader", "SELECT count(0) from t_sales_cdn_unregd_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and CDNUR_IsAmend = 'Y'");
                QueryCollection.Add("selectB2CSHeader", "SELECT count(0) from t_sales_b2cs_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' ");
                QueryCollection.Add("SelectAATHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'N'");
                QueryCollection.Add("SelectAATAeHeder", "SELECT count(0) from t_sales_tax_header where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTaxH_IsAmend = 'Y'");
                QueryCollection.Add("SelectATCAHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'N'");
                QueryCollection.Add("SelectATCAeHeaeder", "SELECT count(0) from t_sales_tax_ceess where RegID = '" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y' and TTC_IsAmend = 'Y'");
                QueryCollection.Add("SelectHSNHeader", "SELECT count(0) from t_sales_hsn_summary where PartyMstrId ='" + AssesseeId + "' and PremId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthID = '" + MonthId + "' and IsDeleted != 'Y'");
                QueryCollection.Add("selectB2BInvoiche", "SELECT count(0) from  t_sales_b2b_invoice_header where is_deleted != 'Y' and B2B_IsAmended='Y' and RegID  = '" + AssesseeId + "' and PremiseId = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId  = '" + MonthId + "';");
                QueryCollection.Add("SelectDocsHeader", "SELECT count(0) from t_sales_docsissued where RegID = '" + AssesseeId + "'  and PremId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='Y'");

                // The purchase keys and filters repeat GetGSTR2Summary. Sales and purchase entries
                // share one dictionary, so their keys must stay distinct from each other.
                QueryCollection.Add("PurchseCR", "Select  count(0) from t_purchase_cdnr_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='N'");
                QueryCollection.Add("PurchseCUR", "Select count(0) from t_purchase_cdnur_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='N' ");
                QueryCollection.Add("PurchseIMPS", "Select  count(0) from t_purchase_imps_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted != 'N' and ImpS_IsAmend != 'N'");
                QueryCollection.Add("PurchseIMPG", "Select count(0) from  t_purchase_impg_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted != 'N' ");
                QueryCollection.Add("PurchseISD", "Select count(0)  from t_purchase_isd2_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted !='N' and ISD2_IsAmend != 'N'");
                QueryCollection.Add("PurchseTXP", "Select  count(0) from t_purchase_tx_header where  RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted !='N' and TransP_IsAmend !='N'");
                QueryCollection.Add("PurchseNIL", "Select count(0)  from t_purchase_nil_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' ");
                QueryCollection.Add("PurchseEXP", "Select count(0) from t_purchase_tx_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and IsAmend ='N'");
                QueryCollection.Add("PurchseEXPA", "Select count(0) from t_purchase_tx_header where RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and IsAmend ='Y'");
                QueryCollection.Add("PurchseHsn", "Select  count(0)  from t_purchase_hsn_summary  where PartyMstrId ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "'");
                QueryCollection.Add("PurchseIMPSAmed", "Select  count(0) from t_purchase_imps_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and ImpS_IsAmend = 'Y' AND AmendmentStatus ='Y'");
                QueryCollection.Add("PurchseIMPGAmed", "Select count(0) from  t_purchase_impg_header where IsDeleted != 'N' and ImpG_IsAmend = 'Y' AND AmendmentStatus ='Y' and FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId = " + MonthId);
                QueryCollection.Add("PurchseISDAmed", "Select  count(0)  from t_purchase_isd2_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and Isd2_IsAmend ='Y' AND AmendmentStatus ='Y'");
                QueryCollection.Add("PurchseISDHsn", "Select  count(0)  from t_purchase_isd2_item_value  where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "'");
                QueryCollection.Add("PurchseCRAmed", "Select  count(0) from t_purchase_cdnr_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='Y' AND AmendmentStatus ='Y'");
                QueryCollection.Add("PurchseCURAmed", "Select  count(0) from t_purchase_cdnur_header where FY ='" + Fyear + "' and RegID ='" + AssesseeId + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='Y' AND AmendmentStatus ='Y'");


                // The t_purchase_usb2b tables name the premise column PremSeaId.
                // selectUsb_SalesInvoice counts rows with is_amended = 'N'.
                QueryCollection.Add("selectUsb_SalesInvoice", "SELECT count(0) from t_purchase_usb2b_sales_invoice where RegID = '" + AssesseeId + "'  and PremSeaId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='N' and is_amended='N'");
                // The amended count also requires AmendmentStatus = 'Y', like the purchase keys
                // ending in Amed.
                QueryCollection.Add("selectUsb_SalesInvoiceAmend", "SELECT count(0) from t_purchase_usb2b_sales_invoice where RegID = '" + AssesseeId + "'  and PremSeaId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='N' and is_amended='Y' AND AmendmentStatus = 'Y'");
                // selectUsb_CRNotesInvoice counts non-amended rows of t_purchase_usb2b_cdn_setoff;
                // no amended count is requested for this table.
                QueryCollection.Add("selectUsb_CRNotesInvoice", "SELECT count(0) from t_purchase_usb2b_cdn_setoff where RegID = '" + AssesseeId + "'  and PremSeaId  = '" + PremiseId + "' and FY = '" + Fyear + "' and MonthId = '" + MonthId + "' and IsDeleted !='N' and is_amended='N'");

                // Same previous-period rule as GetGSTR2Summary: month 1 wraps to 12 in the same
                // Fyear, and month 4 steps back to month 3 of Fyear - 1.
                int PrevFyear;
                int PrevMonthId = 0;
                if (MonthId == 1)
                {
                    PrevMonthId = 12;
                }
                else
                {
                    PrevMonthId = MonthId - 1;
                }
                if (MonthId == 4)
                {
                    PrevFyear = Fyear - 1;
                }
                else
                {
                    PrevFyear = Fyear;
                }

                // Differs from GetGSTR2Summary's lookup only in return type: it reads the GSTR3B
                // ACTUAL row of the previous period.
                QueryCollection.Add("PreviousReturn", " Select * from t_Return where RegID  ='" + AssesseeId + "' and PremiseId ='" + PremiseId + "' and FY='" + PrevFyear + "' and MonthId = '" + PrevMonthId + "' and Returntype = '" + ((int)ReturnType.GSTR3B) + "' and ReturnAction = " + ((int)ReturnAction.ACTUAL));



                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "GetGSTR3Summary");




            }
            catch (Exception rtne)
            {
                brasatiaWriter.Writelog(BrasatiaError, "GetGSTR3Summary");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
            }

            return ds;




        }

        /// <summary>
        /// Builds GSTR4 purchase-side counts. Several counts span the whole Fyear instead of one
        /// month. Which invoice and note tables are counted depends on GlobalPartyMasterType and on
        /// ApplicationDatatype. PreviousReturn here reads the GSTR4 ACTUAL row for the same Fyear
        /// and MonthId as the request, not the month before.
        /// </summary>
        public DataSet GetGSTR4Summary(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            QueryCollection = new Dictionary<string, string>();
            try
            {

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.General)
                {
                    // For General party masters, PurchseCR is one statement that adds four scalar
                    // subqueries into a single CDNCount column: non-amended and amended cdnr rows
                    // plus non-amended and amended cdnur rows. The amended parts also need
                    // AmendmentStatus = 'Y'. Counts of 3, 1, 2 and 0 give one row with CDNCount 6.
                    QueryCollection.Add("PurchseCR", "Select ((Select  count(0) from t_purchase_cdnr_header where  RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='N') + (Select  count(0) from t_purchase_cdnr_header where  RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='Y' AND AmendmentStatus ='Y') + (Select count(0) from t_purchase_cdnur_header where RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='N') + (Select  count(0) from t_purchase_cdnur_header where  RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='Y' AND AmendmentStatus ='Y')) as CDNCount");
                }
                else
                {
                    // For other party types, the ecom registered and unregistered header counts
                    // are summed under the same key and CDNCount alias. Here the amended parts
                    // have no AmendmentStatus condition, and the unregistered table is filtered on
                    // a column named PremisseId.
                    QueryCollection.Add("PurchseCR", "Select ((Select  count(0) from t_purchase_cdnr_ecom_reg_hdr where  RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='N') + (Select  count(0) from t_purchase_cdnr_ecom_reg_hdr where  RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNR_IsAmend ='Y') + (Select count(0) from t_purchase_cdnur_ecom_unreg_hdr where RegID ='" + Assesseeid + "' and PremisseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='N') + (Select  count(0) from t_purchase_cdnur_ecom_unreg_hdr where  RegID ='" + Assesseeid + "' and PremisseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N' and CDNUR_IsAmend ='Y')) as CDNCount");
                }

                // These IMPG and ISD counts filter on FY only, with no MonthId, so they cover
                // every month of the financial year. FY is appended unquoted.
                QueryCollection.Add("PurchseIMPG", "Select count(0) from  t_purchase_impg_header where IsDeleted != 'N' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY = " + Fyear);
                QueryCollection.Add("PurchseIMPGAmed", "Select count(0) from  t_purchase_impg_header where IsDeleted != 'N' and ImpG_IsAmend = 'Y' AND AmendmentStatus ='Y' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY = " + Fyear);
                QueryCollection.Add("PurchseISD", "Select count(0)  from t_purchase_isd2_header where IsDeleted !='N' and ISD2_IsAmend != 'N' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY = " + Fyear);
                QueryCollection.Add("PurchseISDAmed", "Select  count(0)  from t_purchase_isd2_header where IsDeleted ='N' and Isd2_IsAmend ='Y' AND AmendmentStatus ='Y' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY = " + Fyear);
                // PurchseISDHsn likewise counts every isd2 item-value row of the registrant's
                // year.
                QueryCollection.Add("PurchseISDHsn", "Select  count(0)  from t_purchase_isd2_item_value  where RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and FY = " + Fyear);

                // ApplicationDatatype chooses the invoice and credit-note tables: Enterprise reads
                // the ecommerce purchase tables, General the b2b, cdnr and cdnur ones. Any other
                // value adds none of PurchseInv, PurchseCRNote or PurchseCURNote, so those tables
                // can be absent from the result and readers must check for null.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.Enterprise)
                {
                    QueryCollection.Add("PurchseInv", "Select count(0) from t_purchase_ecommerce_invoice_header where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and is_deleted ='N'");
                    QueryCollection.Add("PurchseCRNote", "Select count(0) from t_purchase_cdnr_ecom_reg_hdr where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N'");
                    QueryCollection.Add("PurchseCURNote", "Select count(0) from t_purchase_cdnur_ecom_unreg_hdr where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremisseId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N'");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.General)
                {
                    QueryCollection.Add("PurchseInv", "Select count(0) from t_purchase_b2b_invoice_header where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and is_deleted ='N'");
                    QueryCollection.Add("PurchseCRNote", "Select count(0) from t_purchase_cdnr_header where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N'");
                    QueryCollection.Add("PurchseCURNote", "Select count(0) from t_purchase_cdnur_header where FY ='" + Fyear + "' and RegID ='" + Assesseeid + "' and PremId ='" + PremiseId + "' and MonthId ='" + MonthId + "' and IsDeleted ='N'");
                }

                // PurchseRR counts non-deleted t_purchase_eco_chalan_document_hdr rows of the
                // month and is added on every path.
                QueryCollection.Add("PurchseRR", "SELECT count(0)  FROM t_purchase_eco_chalan_document_hdr where  RegID ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and FY ='" + Fyear + "' and MonthId ='" + MonthId + "' and IsDeleted ='N'");

                // An empty PreviousReturn table means no GSTR4 ACTUAL row is yet recorded for this
                // month.
                QueryCollection.Add("PreviousReturn", " Select * from t_Return where RegID  ='" + Assesseeid + "' and PremiseId ='" + PremiseId + "' and FY='" + Fyear + "' and MonthId = '" + MonthId + "' and Returntype = '" + ((int)ReturnType.GSTR4) + "' and ReturnAction = " + ((int)ReturnAction.ACTUAL));

                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);


                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails4");

            }

            catch (Exception rtne)
            {
                brasatiaWriter.Writelog(BrasatiaError, "GetReturnDetails4");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
            }

            return ds;
        }

        /// <summary>
        /// Runs a set of UNION queries over item tables chosen by return type. Returns true if any
        /// resulting table has a first row whose Itemdetails passes the ReturnNumbers check.
        /// AssesseeId and PremiseId arrive as double and are concatenated with default double
        /// formatting, so an integral 1234 appears as 1234. For a return type other than GSTR1,
        /// GSTR2, GSTR3B or GSTR4, no entry is added, ExecuteDataSet receives an empty dictionary,
        /// and the method returns false.
        /// </summary>
        public bool CheckInvalidData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            try
            {

                // The DataSet is local here, so the matched rows are not handed back;
                // CheckInvalidDataNew returns them through its ds parameter instead.
                DataSet ds = new DataSet();
                QueryCollection = new Dictionary<string, string>();
                if (obj_ReturnType == ReturnType.GSTR1)
                {

                    // Each UNION arm joins an item table to its header on RegID, premise, FY and
                    // MonthId and selects GSTItemDescr and Itemdetails. The arms cover b2b, b2cs,
                    // cdnr, cdnur and sales-tax items, each with its own taxable-value, rate and
                    // amount conditions. UNION removes duplicate pairs, so two arms returning the
                    // same description and details give one row. The outer select over ptum only
                    // projects the two columns.
                    QueryCollection.Add("SalesIvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails  from t_sales_b2b_itemvalue ptcv join t_sales_b2b_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate > 0 and CGSTAmt > 0 and SGSTRate > 0 and SGSTAmt > 0  UNION    Select GSTItemDescr,Itemdetails  from t_sales_b2cs_itemvalue ptcv join t_sales_b2cs_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate > 0 and CGSTAmt > 0 and SGSTRate > 0 and SGSTAmt > 0   UNION   Select GSTItemDescr,Itemdetails  from t_sales_cdnr_itemvalue ptcv join t_sales_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0   UNION  Select GSTItemDescr,Itemdetails  from t_sales_cdnur_itemvalue ptcv join t_sales_cdn_unregd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'  and BasicTaxableValue > 0 and CGSTRate > 0 and CGSTAmt > 0 and SGSTRate > 0 and SGSTAmt > 0  UNION   Select GSTItemDescr,Itemdetails  from t_sales_tax_itemvalue ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TTaxH_GrossAdvAdjusted > 0 and TTaxH_TaxableValue > 0 and TTaxH_RatioStateSupply = 0 and TTaxH_CGSTAmt > 0 and TTaxH_SGSTAmt > 0 )ptum");




                    // SalesIAdvCvalid unions three arms: sales-tax items with positive cess,
                    // additional cess and additional value cess; t_sales_tax_ceess rows with
                    // positive advance and cess amounts; and the b2cs arm also found in
                    // SalesIvalid. A b2cs item can therefore appear in both tables; either one
                    // sets Result.
                    QueryCollection.Add("SalesIAdvCvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from(Select GSTItemDescr,Itemdetails  from t_sales_tax_itemvalue ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and TTaxH_CessAmt > 0 and TTaxH_AddlCessAmt > 0 and TTaxH_AddlValueCessAmt > 0  UNION   Select GSTItemDescr,Itemdetails  from t_sales_tax_ceess ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and TTC_AdvAmt > 0 and TTC_CessAmt > 0   UNION      Select GSTItemDescr,Itemdetails  from t_sales_b2cs_itemvalue ptcv join t_sales_b2cs_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate > 0 and CGSTAmt > 0 and SGSTRate > 0 and SGSTAmt > 0  ) ptum");





                }
                else if (obj_ReturnType == ReturnType.GSTR2)
                {
                    // PurchsesInvalid unions b2b, cdnr, cdnur and tx purchase items whose taxable
                    // value is positive while the listed CGST and SGST rates and amounts are zero.
                    QueryCollection.Add("PurchsesInvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_b2b_itemvalue ptcv join t_purchase_b2b_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue ptcv join t_purchase_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnur_itemvalue ptcv join t_purchase_cdnur_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_tx_itemvalue ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_CGSTAmt = 0 and TransP_SGSTAmt = 0  )ptum");


                    // PurchsesIAdvCvalidOld spans the tx, exp, expwp, expwop, nil and isd2 item
                    // tables. Its result is tested below like the other GSTR2 tables, so its rows
                    // can set Result too.
                    QueryCollection.Add("PurchsesIAdvCvalidOld", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_tx_itemvalue ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'  and TransP_AdvAmtPaid = 0 and TransP_AddCessAmt >0 and TransP_ValueCessAmt > 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_exp_itemvalue ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_IGST = 0 and TransP_CGSTAmt = 0 and TransP_SGSTAmt = 0 and TransP_AddCessAmt >0 and TransP_ValueCessAmt > 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_expwp_itemdetails ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_IGST = 0 and TransP_AddCessAmt >0 and TransP_ValueCessAmt > 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_expwop_itemdetails ptus join t_purchase_tx_header purch on ptus.RegID = purch.RegID and ptus.PremId = purch.PremId and ptus.FY =  purch.FY and ptus.MonthId =  purch.MonthId where ptus.RegID = '" + AssesseeId + "' and ptus.PremId = '" + PremiseId + "' and ptus.FY ='" + Fyear + "' and ptus.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_IGST = 0 and TransP_AddCessAmt >0 and TransP_ValueCessAmt > 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_nil_itemvalue ptcv join t_purchase_nil_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_isd2_item_details ptcv join t_purchase_isd2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 )ptum");


                    // PurchsesIAdvCvalid groups its alternative tax conditions in parentheses.
                    // Those parentheses matter because SQL binds AND before OR; without them each
                    // OR would split the whole WHERE clause.
                    QueryCollection.Add("PurchsesIAdvCvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_tx_itemvalue ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'  and TransP_AdvAmtPaid > 0 and (TransP_IGST > 0 or TransP_CGSTAmt > 0 or TransP_SGSTAmt > 0) and TransP_CGSTAmt > 0 and TransP_SGSTAmt > 0 UNION       Select GSTItemDescr,Itemdetails from t_purchase_exp_itemvalue ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_CGSTAmt > 0 and TransP_SGSTAmt > 0 and TransP_AdvAmtPaid = 0 and(TransP_AddCessAmt >0 or TransP_ValueCessAmt > 0) UNION       Select GSTItemDescr,Itemdetails from t_purchase_expwp_itemdetails ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_IGST >0 and TransP_AddCessAmt >0 and TransP_ValueCessAmt > 0 and TransP_AdvAmtPaid = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_expwop_itemdetails ptcv join t_purchase_tx_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TransP_TaxableValue > 0 and TransP_IGST >0 and TransP_ValueCessAmt > 0 and TransP_AddCessAmt >0 and TransP_AdvAmtPaid = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_nil_itemvalue ptcv join t_purchase_nil_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt > 0 or SGSTRate > 0 or SGSTAmt > 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_isd2_item_details ptcv join t_purchase_isd2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt > 0 or SGSTRate > 0 or SGSTAmt > 0))ptum");

                }
                else if (obj_ReturnType == ReturnType.GSTR3B)
                {

                    // Sales3BInvalid spans b2b, cdnr, cdnur and sales-tax items. For the first
                    // three arms, any one condition inside the parentheses is enough because they
                    // are joined by OR. For example, an item with BasicTaxableValue 100 and
                    // CGSTAmt 0 matches through CGSTAmt = 0, whatever its rates.
                    QueryCollection.Add("Sales3BInvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_sales_b2b_itemvalue ptcv join t_sales_b2b_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_sales_cdnr_itemvalue ptcv join t_sales_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_sales_cdnur_itemvalue ptcv join t_sales_cdn_unregd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_sales_tax_itemvalue ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and TTaxH_TaxableValue > 0 and TTaxH_CGSTAmt = 0 and TTaxH_SGSTAmt = 0 )ptum");




                    // Sales3BAdvInvalid unions four arms: the sales-tax advance arm, the
                    // t_sales_tax_ceess arm, a b2cs arm, and a second sales-tax arm requiring all
                    // three cess amounts above zero.
                    QueryCollection.Add("Sales3BAdvInvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_sales_tax_itemvalue ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'    and TTaxH_GrossAdvAdjusted > 0 and TTaxH_TaxableValue > 0 and (TTaxH_RatioStateSupply > 0 or TTaxH_CGSTAmt > 0 or TTaxH_SGSTAmt > 0) UNION Select GSTItemDescr,Itemdetails from t_sales_tax_ceess ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and TTC_AdvAmt > 0 and TTC_CessAmt > 0 UNION      Select GSTItemDescr,Itemdetails from t_sales_b2cs_itemvalue ptcv join t_sales_b2cs_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION      Select GSTItemDescr,Itemdetails from t_sales_tax_itemvalue ptcv join t_sales_tax_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TTaxH_CessAmt > 0 and TTaxH_AddlCessAmt > 0 and TTaxH_AddlValueCessAmt > 0 )ptum");


                   
                } else if (obj_ReturnType == ReturnType.GSTR4) {
                    // Purchses4Invalid unions isd, impg2, isd hsn, cdnr, cdnur, ecommerce invoice,
                    // ecommerce credit-note, usb2b, tds/tcs credit and ecom cdnr/cdnur credit item
                    // tables. The usb2b arm joins on PremSeaId and the tds/tcs arm on PremiseId,
                    // matching those tables' columns. The cdnr and cdnur arms match rows with zero
                    // taxable value or a blank GSTItemDescr.
                    QueryCollection.Add("Purchses4Invalid", " Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_isd_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_isd_hsn_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0 UNION Select GSTItemDescr,Itemdetails from t_purchase_isd_hsn_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0  UNION  Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and CGSTRate = 0 and CGSTAmt = 0 and SGSTRate = 0 and SGSTAmt = 0  UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue ptcv join t_purchase_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and (BasicTaxableValue=0 or GSTItemDescr='') UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnur_itemvalue ptcv join t_purchase_cdnur_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue = 0 or GSTItemDescr='')   UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_invocie_itemvalue ptcv join t_purchase_ecommerce_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_creditnote_itemvalue ptcv join t_purchase_ecom_inv_cre_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 AND (CGSTRate > 0 or CGSTAmt = 0 or SGSTRate > 0 or SGSTAmt = 0)  UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_usb2b_sales_itemvalue ptcv join t_purchase_ecom_usb2b_sales_invoice purch on ptcv.RegID = purch.RegID and ptcv.PremSeaId = purch.PremSeaId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremSeaId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and (BasicTaxableValue >0 or IGSTValue >0 or CGSTValue >0 or SGSTValue >0 or CessValue >0)   UNION Select GSTItemDescr,Itemdetails from t_tds_tcs_cr_secondpart_itemvalue ptcv join t_purchase_eco_tds_tcs_credit_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and Credit_Value >0 and (Credit_IGSTRate >0 or Credit_IGSTAmt>0 or Credit_CGSTRate >0 or Credit_CGSTAmt >0 or Credit_SGSTRate >0 or Credit_SGSTAmt >0 or Credit_CESSRate > 0 or Credit_CESSAmt >0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue_cr_regt ptcv join t_purchase_cdnr_hdr_ecom_registered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and (BasicTaxableValue >0 or Cri_GSTRate >0 or Cri_IGSTAmt>0 or Cri_CGSTAmt >0 or Cri_SGSTAmt >0 or Cri_CESSAmt >0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnur_itemvalue_cr_unregt ptcv join t_purchase_cdnur_hdr_ecom_unregistered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and (BasicTaxableValue >0 or Cri_GSTRate >0 or Cri_IGSTAmt>0 or Cri_CGSTAmt >0 or Cri_SGSTAmt >0 or Cri_CESSAmt >0))ptum");

                    // Purchses4AInvalid covers largely the same tables with the comparisons
                    // reversed, for example CGSTRate = 0 where the first query has CGSTRate > 0.
                    // Its isd hsn and impg2 arms need all three rates positive and at least one of
                    // the CGST, SGST or IGST amounts zero.
                    QueryCollection.Add("Purchses4AInvalid", " Select ptum.GSTItemDescr,ptum.Itemdetails from(Select GSTItemDescr,Itemdetails from t_purchase_isd_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and (CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0) UNION  Select GSTItemDescr,Itemdetails from t_purchase_isd_hsn_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate > 0 and  SGSTRate > 0 and IGSTRate > 0 and (CGSTAmt = 0 or SGSTAmt = 0 or IGSTAmt = 0)   UNION Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and CGSTRate >0 and SGSTRate >0 and IGSTRate >0 and (CGSTAmt = 0 or SGSTAmt = 0 or IGSTAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue ptcv join t_purchase_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and (BasicTaxableValue=0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnana2_itemdetails ptcv join t_purchase_cdnur_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_invocie_itemvalue ptcv join t_purchase_ecommerce_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and (CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_creditnote_itemvalue ptcv join t_purchase_ecom_inv_cre_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 AND (CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_usb2b_sales_itemvalue ptcv join t_purchase_ecom_usb2b_sales_invoice purch on ptcv.RegID = purch.RegID and ptcv.PremSeaId = purch.PremSeaId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremSeaId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue = 0 UNION Select GSTItemDescr,Itemdetails from t_tds_tcs_cr_secondpart_itemvalue ptcv join t_purchase_eco_tds_tcs_credit_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and Credit_Value >0 and (Credit_IGSTRate =0 or Credit_IGSTAmt=0 or Credit_CGSTRate =0 or Credit_CGSTAmt = 0 or Credit_SGSTRate = 0 or Credit_SGSTAmt = 0 or Credit_CESSRate = 0 or Credit_CESSAmt = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue_cr_regt ptcv join t_purchase_cdnr_hdr_ecom_registered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and (BasicTaxableValue >0 or Cri_GSTRate =0 or Cri_IGSTAmt=0 or Cri_CGSTAmt =0 or Cri_SGSTAmt =0 or Cri_CESSAmt =0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnur_itemvalue_cr_unregt ptcv join t_purchase_cdnur_hdr_ecom_unregistered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue >0 and (Cri_GSTRate =0 or Cri_IGSTAmt=0 or Cri_CGSTAmt =0 or Cri_SGSTAmt =0 or Cri_CESSAmt =0))ptum");

                }

                // Runs once, whichever branch ran. The checks below then read only the table names
                // that branch added.
                ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);
                if (obj_ReturnType == ReturnType.GSTR2)
                {

                    // A null from ExecuteDataSet skips every check, so the method returns false
                    // without throwing.
                    if (ds != null)
                    {
                        // ds.Tables[name] returns null instead of throwing when the name is
                        // absent, and this guard relies on that.
                        if (ds.Tables["PurchsesInvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["PurchsesInvalid"].Rows.Count) > 0)
                            {
                                // The first row's Itemdetails is appended to "" so that DBNull
                                // becomes an empty string. The text is passed through
                                // ApplicationHandler.ReturnNumbers and converted with
                                // Convert.ToInt32, and a value of 0 or more sets Result. Only row
                                // 0 is examined. If the conversion throws, the catch logs it and
                                // the method returns the Result reached so far.
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["PurchsesInvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }


                        // The three GSTR2 tables are tested independently, with no early exit, so
                        // each is read even after an earlier one has set Result; a later table can
                        // set Result but never clear it.
                        if (ds.Tables["PurchsesIAdvCvalidOld"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["PurchsesIAdvCvalidOld"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["PurchsesIAdvCvalidOld"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                        if (ds.Tables["PurchsesIAdvCvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["PurchsesIAdvCvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["PurchsesIAdvCvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                    }
                }
                else if (obj_ReturnType == ReturnType.GSTR1)
                {


                    // GSTR1 applies the same row-0 test to SalesIvalid and then SalesIAdvCvalid.
                    if (ds != null)
                    {
                        if (ds.Tables["SalesIvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["SalesIvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["SalesIvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }


                        if (ds.Tables["SalesIAdvCvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["SalesIAdvCvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["SalesIAdvCvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                    }


                }
                else if (obj_ReturnType == ReturnType.GSTR3B)
                {
                    if (ds != null)
                    {
                        // GSTR3B applies the same test to Sales3BInvalid and Sales3BAdvInvalid.
                        if (ds.Tables["Sales3BInvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["Sales3BInvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["Sales3BInvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                        if (ds.Tables["Sales3BAdvInvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["Sales3BAdvInvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["Sales3BAdvInvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }



                    }
                }
                else if (obj_ReturnType == ReturnType.GSTR4)
                {

                    // GSTR4 checks ds for null separately for each of its two tables; either table
                    // alone can set Result.
                    if (ds != null)
                    {
                        if (ds.Tables["Purchses4Invalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["Purchses4Invalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["Purchses4Invalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                    }
                    if (ds != null)
                    {
                        if (ds.Tables["Purchses4AInvalid"] != null)
                        {

                            if (Convert.ToInt32(ds.Tables["Purchses4AInvalid"].Rows.Count) > 0)
                            {
                                if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables["Purchses4AInvalid"].Rows[0]["Itemdetails"] + "")) >= 0)
                                {

                                    Result = true;
                                }
                            }
                        }

                    }
                }


                brasatiaWriter.Writelog(BrasatiaError, "CheckInvalideData");

            }
            catch (Exception rtne)
            {
                // A failure anywhere in the try lands here, including a conversion error inside an
                // Itemdetails test. Result keeps the value set before the failure, so a true
                // reached earlier survives a later error.
                brasatiaWriter.Writelog(BrasatiaError, "CheckInvalideData");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
            }

            return Result;

        }



        /// <summary>
        /// Runs the validation queries for one return type and returns the resulting DataSet
        /// through ds, so the caller can read the matched GSTItemDescr and Itemdetails pairs.
        /// MonthId arrives as a string and is escaped before use. The GSTR1 and GSTR2 queries vary
        /// with GlobalPartyMasterType, and the GSTR4 ones with ApplicationDatatype. Result becomes
        /// true at the first known table whose first row's Itemdetails passes the ReturnNumbers
        /// check.
        /// </summary>
        public bool CheckInvalidDataNew(double AssesseeId, double PremiseId, int Fyear, string MonthId, ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception, ref DataSet ds)
        {
            bool Result = false;
            try
            {

                // ds is replaced at once, so the DataSet the caller passed in is dropped. If the
                // return type matches no branch, no query runs, the caller gets this empty
                // DataSet, and Result stays false.
                ds = new DataSet();
                QueryCollection = new Dictionary<string, string>();
                // MonthId is the only string argument, so it is escaped before being placed
                // between quotes. Null becomes an empty string, then each backslash is doubled and
                // each single quote is doubled. A value 4' becomes 4'', which MySQL reads inside
                // the quotes as the literal text 4'. Doubling backslashes keeps a trailing
                // backslash from escaping the closing quote.
                MonthId = (MonthId ?? string.Empty).Replace("\\", "\\\\").Replace("'", "''");
                if (obj_ReturnType == ReturnType.GSTR1)
                {
                    // General party masters get a SalesIvalid union ending with a
                    // t_sales_org_destination_state_details arm. Other types get the same leading
                    // arms plus org-destination and t_sales_ecom_invoice_hypo_details arms that
                    // use the b2b-style rate and amount conditions.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.General)
                    {
                        // Amounts are compared after ROUND(x,2). A stored CGSTAmt of 0.004
                        // therefore rounds to 0 and fails a > 0 test, while 0.006 rounds to 0.01
                        // and passes. The org-destination arm selects orgdest under the alias
                        // GSTItemDescr so its columns line up with the other arms for UNION.
                        QueryCollection.Add("SalesIvalid", "Select totrec.GSTItemDescr,totrec.Itemdetails from (SELECT GSTItemDescr,Itemdetails FROM t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION    SELECT GSTItemDescr,Itemdetails FROM t_sales_b2cs_itemvalue ptcv JOIN t_sales_b2cs_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0   UNION   SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnr_itemvalue ptcv JOIN t_sales_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0   UNION  SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnur_itemvalue ptcv JOIN t_sales_cdn_unregd_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'  AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION   SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TTaxH_GrossAdvAdjusted > 0 AND TTaxH_TaxableValue > 0 AND TTaxH_RatioStateSupply = 0 AND ROUND(TTaxH_CGSTAmt,2) > 0 AND ROUND(TTaxH_SGSTAmt,2) > 0     UNION SELECT orgdest AS GSTItemDescr,Itemdetails FROM t_sales_org_destination_state_details ptcv WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TTaxH_GrossAdvAdjusted > 0 AND TTaxH_TaxableValue > 0 AND TTaxH_RatioStateSupply > 0 AND ROUND(TTaxH_CGSTAmt,2) > 0 AND ROUND(TTaxH_SGSTAmt,2) > 0 ) totrec;");

                    }
                    else
                    {
                        QueryCollection.Add("SalesIvalid", "Select totrec.GSTItemDescr,totrec.Itemdetails from (SELECT GSTItemDescr,Itemdetails FROM t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION    SELECT GSTItemDescr,Itemdetails FROM t_sales_b2cs_itemvalue ptcv JOIN t_sales_b2cs_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0   UNION   SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnr_itemvalue ptcv JOIN t_sales_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0   UNION  SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnur_itemvalue ptcv JOIN t_sales_cdn_unregd_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'  AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION   SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TTaxH_GrossAdvAdjusted > 0 AND TTaxH_TaxableValue > 0 AND TTaxH_RatioStateSupply = 0 AND ROUND(TTaxH_CGSTAmt,2) > 0 AND ROUND(TTaxH_SGSTAmt,2) > 0     UNION SELECT orgdest AS GSTItemDescr,Itemdetails FROM t_sales_org_destination_state_details ptcv WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0   UNION   SELECT orgdest AS GSTItemDescr,Itemdetails FROM t_sales_ecom_invoice_hypo_details ptcv WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0 ) totrec");
                    }

                    // Uses IF(TTC_TotalValue_StateCess > 0, TTC_TotalValue_StateCess,
                    // TTaxH_AddlValueCessAmt): the state-cess total is tested when it is positive,
                    // otherwise the additional value cess is tested. With state cess 0 and
                    // additional value cess 5, the IF yields 5 and the condition holds.
                    QueryCollection.Add("SalesIAdvCvalid", "Select totrec.GSTItemDescr,totrec.Itemdetails from (SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTaxH_CessAmt > 0 AND TTaxH_AddlCessAmt > 0 AND IF(ptcv.TTC_TotalValue_StateCess > 0, ptcv.TTC_TotalValue_StateCess, ptcv.TTaxH_AddlValueCessAmt) > 0  UNION   SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_ceess ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTC_AdvAmt > 0 AND TTC_CessAmt > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_b2cs_itemvalue ptcv JOIN t_sales_b2cs_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION  SELECT GSTItemDescr,Itemdetails FROM t_sales_ecom_invocie_itemvalue ptcv JOIN t_sales_ecom_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  UNION  SELECT GSTItemDescr,Itemdetails FROM t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND CGSTRate > 0 AND ROUND(CGSTAmt,2) > 0 AND SGSTRate > 0 AND ROUND(SGSTAmt,2) > 0  ) totrec;");

                    // The four HSNUCODE tables and B2CSHSNUCODE list non-deleted items whose
                    // HSNCode is blank or exactly 'UO'. They are returned to the caller in ds but
                    // are not among the names the loop below checks, so they never affect Result.
                    QueryCollection.Add("B2BHSNUCODE", "SELECT GSTItemDescr, Itemdetails FROM  t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO')");
                    QueryCollection.Add("CDNRHSNUCODE", "SELECT GSTItemDescr, Itemdetails FROM t_sales_cdnr_itemvalue ptcv JOIN t_sales_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO')");
                    QueryCollection.Add("CDNURHSNUCODE", "SELECT GSTItemDescr, Itemdetails FROM t_sales_cdnur_itemvalue ptcv JOIN t_sales_cdn_unregd_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO')");
                    QueryCollection.Add("EXPHSNUCODE", "SELECT GSTItemDescr, Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO')");
                    // The embedded \r\n sequences are only line breaks inside the SQL text. The
                    // third arm takes every non-deleted t_sales_docsissued row of the period
                    // joined to b2b headers, with no HSNCode condition.
                    QueryCollection.Add("B2CSHSNUCODE", "SELECT GSTItemDescr, Itemdetails FROM t_sales_b2cs_itemvalue ptcv JOIN t_sales_b2cs_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId \r\nWHERE ptcv.RegID = '" + AssesseeId + "' \r\nAND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO') \r\n\r\nUNION SELECT GSTItemDescr, Itemdetails FROM t_sales_ecom_invocie_itemvalue ptcv JOIN t_sales_ecom_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId \r\nWHERE ptcv.RegID = '" + AssesseeId + "' \r\nAND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  AND (HSNCode = '' OR HSNCode = 'UO') \r\n\r\nUNION SELECT GSTItemDescr, Itemdetails FROM t_sales_docsissued ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId \r\nWHERE ptcv.RegID = '" + AssesseeId + "' \r\nAND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND IsDeleted != 'Y'  ");


                    // Each branch runs its own ExecuteDataSet call, so no query runs when the
                    // return type matches no branch.
                    ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);



                }
                else if (obj_ReturnType == ReturnType.GSTR2)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.General)
                    {
                        // For General party masters, PurchsesInvalid unions b2b, cdnr, cdnur and
                        // tx purchase items whose taxable value is positive while CGST and SGST
                        // rates and rounded amounts are zero.
                        QueryCollection.Add("PurchsesInvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (SELECT GSTItemDescr,Itemdetails FROM t_purchase_b2b_itemvalue ptcv JOIN t_purchase_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnr_itemvalue ptcv JOIN t_purchase_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'    AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnur_itemvalue ptcv JOIN t_purchase_cdnur_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'    AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_tx_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND ROUND(TransP_CGSTAmt,2) = 0 AND ROUND(TransP_SGSTAmt,2) = 0  )ptum;");

                       



                    }
                    else
                    {
                        // For other party types, an arm over t_purchase_eco_invoice_hypo_details
                        // follows the same four arms, selecting orgdest as GSTItemDescr.
                        QueryCollection.Add("PurchsesInvalid", "Select ptum.GSTItemDescr,ptum.Itemdetails from (SELECT GSTItemDescr,Itemdetails FROM t_purchase_b2b_itemvalue ptcv JOIN t_purchase_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnr_itemvalue ptcv JOIN t_purchase_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'    AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnur_itemvalue ptcv JOIN t_purchase_cdnur_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'    AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_tx_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND ROUND(TransP_CGSTAmt,2) = 0 AND ROUND(TransP_SGSTAmt,2) = 0  UNION SELECT orgdest AS GSTItemDescr,Itemdetails FROM t_purchase_eco_invoice_hypo_details ptcv WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND BasicTaxableValue < 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0 )ptum;");
                    }


                    // PurchsesIAdvCvalidOld applies the state-cess IF over
                    // TransP_TotalValue_StateCess and TransP_ValueCessAmt in its tx, exp, expwp
                    // and expwop arms. The expwop arm uses the alias ptus, so its IF must name
                    // ptus columns.
                    QueryCollection.Add("PurchsesIAdvCvalidOld", "SELECT totrec.GSTItemDescr,totrec.Itemdetails FROM (SELECT GSTItemDescr,Itemdetails FROM t_purchase_tx_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'  AND TransP_AdvAmtPaid = 0 AND TransP_AddCessAmt >0 AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_exp_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND ROUND(TransP_CGSTAmt,2) = 0 AND ROUND(TransP_SGSTAmt,2) = 0 AND TransP_AddCessAmt >0 AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_expwp_itemdetails ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND TransP_IGST = 0 AND TransP_AddCessAmt >0 AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_expwop_itemdetails ptus JOIN t_purchase_tx_header purch ON ptus.RegID = purch.RegID AND ptus.PremId = purch.PremId AND ptus.FY = purch.FY AND ptus.MonthId = purch.MonthId WHERE ptus.RegID = '" + AssesseeId + "' AND ptus.PremId = '" + PremiseId + "' AND ptus.FY ='" + Fyear + "' AND ptus.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND TransP_IGST = 0 AND TransP_AddCessAmt >0 AND IF(ptus.TransP_TotalValue_StateCess > 0, ptus.TransP_TotalValue_StateCess, ptus.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_nil_itemvalue ptcv JOIN t_purchase_nil_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_isd2_item_details ptcv JOIN t_purchase_isd2_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND CGSTRate = 0 AND ROUND(CGSTAmt,2) = 0 AND SGSTRate = 0 AND ROUND(SGSTAmt,2) = 0  )totrec");



                    // PurchsesIAdvCvalid unions tx, exp, expwp, expwop and nil item arms. The
                    // exp-family arms need a positive taxable value, zero advance paid, positive
                    // additional cess, and a positive state-cess-or-value-cess figure from the IF.
                    QueryCollection.Add("PurchsesIAdvCvalid", "SELECT totrec.GSTItemDescr,totrec.Itemdetails FROM (SELECT GSTItemDescr,Itemdetails FROM t_purchase_tx_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'  AND TransP_AdvAmtPaid > 0 AND ((TransP_IGST > 0 OR ROUND(TransP_CGSTAmt,2) > 0 OR ROUND(TransP_SGSTAmt,2) > 0) ) AND ROUND(TransP_CGSTAmt,2) > 0 AND ROUND(TransP_SGSTAmt,2) > 0 OR TransP_CGSTRate > 0 AND TransP_SGSTRate > 0 AND ROUND(TransP_CGSTAmt,2) = 0 AND ROUND(TransP_SGSTAmt,2) = 0 AND IGST_RateHypo > 0 AND (ROUND(IGST_AmountHypo,2) > 0 OR  ROUND(CGST_AmountHypo,2) > 0 OR ROUND(SGST_AmountHypo,2) > 0) AND ROUND(hypotheticaltax,2) = 0 OR  TransP_AdvAmtPaid > 0 AND TransP_IGSTRate > 0 AND ROUND(TransP_IGSTAmt,2) > 0 UNION      SELECT GSTItemDescr,Itemdetails FROM t_purchase_exp_itemvalue ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND ROUND(TransP_CGSTAmt,2) > 0 AND ROUND(TransP_SGSTAmt,2) > 0 AND TransP_AdvAmtPaid = 0 AND TransP_AddCessAmt >0 AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION       SELECT GSTItemDescr,Itemdetails FROM t_purchase_expwp_itemdetails ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND TransP_IGST >0 AND TransP_AddCessAmt >0 AND TransP_AdvAmtPaid = 0 AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_expwop_itemdetails ptcv JOIN t_purchase_tx_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND TransP_TaxableValue > 0 AND TransP_IGST >0 AND TransP_AdvAmtPaid = 0 AND TransP_AddCessAmt >0  AND IF(ptcv.TransP_TotalValue_StateCess > 0, ptcv.TransP_TotalValue_StateCess, ptcv.TransP_ValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_nil_itemvalue ptcv JOIN t_purchase_nil_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "'   AND BasicTaxableValue > 0 AND ((CGSTRate > 0 OR ROUND(CGSTAmt,2) > 0 OR SGSTRate > 0 OR ROUND(SGSTAmt,2) > 0)) ) totrec");

                    ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);




                }
                else if (obj_ReturnType == ReturnType.GSTR3B)
                {
                    // Sales3BInvalid also reaches t_sales_uscdn, t_sales_uscdn_items and
                    // t_pur_usinv_itemtable, each joined to its headervalue table on PremiseId,
                    // alongside the b2b, cdnr, cdnur and sales-tax arms. The sales-tax arm matches
                    // when either rounded amount is zero; for example, TTaxH_TaxableValue 100 with
                    // TTaxH_CGSTAmt 0.004 qualifies.
                    QueryCollection.Add("Sales3BInvalid", "SELECT total.GSTItemDescr , total.Itemdetails FROM ( SELECT GSTItemDescr, Itemdetails FROM t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID ='" + AssesseeId + "' AND ptcv.PremiseId ='" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM  t_sales_uscdn ptcv JOIN t_sales_uscdn_headervalue purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID ='" + AssesseeId + "' AND ptcv.PremiseId ='" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM  t_sales_uscdn_items usinv JOIN t_sales_uscdn_headervalue purch ON usinv.RegID = purch.RegID AND usinv.PremiseId = purch.PremiseId AND usinv.FY = purch.FY AND usinv.MonthId = purch.MonthId WHERE usinv.RegID ='" + AssesseeId + "' AND usinv.PremiseId ='" + PremiseId + "' AND usinv.FY = '" + Fyear + "' AND usinv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr, Itemdetails FROM  t_pur_usinv_itemtable usinv JOIN t_purchase_uscdn_headervalue purch ON usinv.RegID = purch.RegID AND usinv.PremiseId = purch.PremiseId AND usinv.FY = purch.FY AND usinv.MonthId = purch.MonthId WHERE usinv.RegID ='" + AssesseeId + "' AND usinv.PremiseId ='" + PremiseId + "' AND usinv.FY = '" + Fyear + "' AND usinv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnr_itemvalue ptcv JOIN t_sales_cdnr_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID ='" + AssesseeId + "' AND ptcv.PremId ='" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_cdnur_itemvalue ptcv JOIN t_sales_cdn_unregd_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID ='" + AssesseeId + "' AND ptcv.PremId ='" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId ='" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID ='" + AssesseeId + "' AND ptcv.PremId ='" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId ='" + MonthId + "' AND TTaxH_TaxableValue > 0 AND (ROUND(TTaxH_CGSTAmt,2) = 0 OR ROUND(TTaxH_SGSTAmt,2) = 0) )total");


                    // Sales3BAdvInvalid ends with a t_sales_docsissued arm joined to b2b headers
                    // on PremId = PremiseId. The text carries a trailing semicolon after the
                    // closing alias.
                    QueryCollection.Add("Sales3BAdvInvalid", "SELECT ptum.GSTItemDescr,ptum.Itemdetails FROM (SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId  = purch.PremId AND ptcv.FY =  purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTaxH_GrossAdvAdjusted > 0 AND TTaxH_TaxableValue > 0 AND ((TTaxH_RatioStateSupply > 0 OR ROUND(TTaxH_CGSTAmt,2) > 0 OR ROUND(TTaxH_SGSTAmt,2) > 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_ceess ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTC_AdvAmt > 0 AND TTC_CessAmt > 0 AND IF(ptcv.TTC_TotalValue_StateCess > 0, ptcv.TTC_TotalValue_StateCess, ptcv.TTC_CessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_b2cs_itemvalue ptcv JOIN t_sales_b2cs_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_ecom_invocie_itemvalue ptcv JOIN t_sales_ecom_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_b2b_itemvalue ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremiseId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremiseId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND BasicTaxableValue > 0 AND ((CGSTRate = 0 OR ROUND(CGSTAmt,2) = 0 OR SGSTRate = 0 OR ROUND(SGSTAmt,2) = 0)) UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_itemvalue ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTC_AdvAmt > 0 AND TTaxH_CessAmt > 0 AND IF(ptcv.TTC_TotalValue_StateCess > 0, ptcv.TTC_TotalValue_StateCess, ptcv.TTaxH_AddlValueCessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_tax_ceess ptcv JOIN t_sales_tax_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTC_AdvAmt > 0 AND TTC_CessAmt > 0 AND IF(ptcv.TTC_TotalValue_StateCess > 0, ptcv.TTC_TotalValue_StateCess, ptcv.TTC_CessAmt) > 0 UNION SELECT GSTItemDescr,Itemdetails FROM t_sales_docsissued ptcv JOIN t_sales_b2b_invoice_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremiseId AND ptcv.FY = purch.FY AND ptcv.MonthId = purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY = '" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND TTaxH_GrossAdvAdjusted > 0 AND BasicTaxableValue > 0 AND (ROUND(TTaxH_CGSTAmt,2) = 0 OR ROUND(TTaxH_SGSTAmt,2) = 0 ) )ptum;");


                    ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);



                }
                else if (obj_ReturnType == ReturnType.GSTR4)
                {
                    // GSTR4 branches on ApplicationDatatype, not on party type. General keeps only
                    // the cdnr and cdnana2 arms with zero taxable value; any other type adds the
                    // ecom registered and unregistered credit arms.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.General)
                    {
                        QueryCollection.Add("Purchses4Invalid", " Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue ptcv join t_purchase_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and (BasicTaxableValue=0) UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnana2_itemdetails ptcv JOIN t_purchase_cdnur_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY =  purch.FY AND ptcv.MonthId =  purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue = 0) ) ptum");
                    }
                    else
                    {
                        QueryCollection.Add("Purchses4Invalid", " Select ptum.GSTItemDescr,ptum.Itemdetails from (Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue ptcv join t_purchase_cdnr_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "' and (BasicTaxableValue=0) UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnana2_itemdetails ptcv JOIN t_purchase_cdnur_header purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY =  purch.FY AND ptcv.MonthId =  purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue = 0) UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnr_itemvalue_cr_regt ptcv JOIN t_purchase_cdnr_hdr_ecom_registered purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY =  purch.FY AND ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue =0) UNION SELECT GSTItemDescr,Itemdetails FROM t_purchase_cdnur_itemvalue_cr_unregt ptcv JOIN t_purchase_cdnur_hdr_ecom_unregistered purch ON ptcv.RegID = purch.RegID AND ptcv.PremId = purch.PremId AND ptcv.FY =  purch.FY AND ptcv.MonthId =  purch.MonthId WHERE ptcv.RegID = '" + AssesseeId + "' AND ptcv.PremId = '" + PremiseId + "' AND ptcv.FY ='" + Fyear + "' AND ptcv.MonthId = '" + MonthId + "' AND (BasicTaxableValue =0) ) ptum");
                    }
                    // Purchses4AInvalid is the same for every application type. Its two ecom
                    // credit arms qualify a row when any listed value is positive and any rate or
                    // rounded tax amount is zero.
                    QueryCollection.Add("Purchses4AInvalid", " Select ptum.GSTItemDescr,ptum.Itemdetails from(Select GSTItemDescr,Itemdetails from t_purchase_isd_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and ((CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0)) UNION Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and ((CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0)) UNION  Select GSTItemDescr,Itemdetails from t_purchase_isd_hsn_itemvalue ptcv join t_purchase_isd_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and CGSTRate > 0 and  SGSTRate > 0 and IGSTRate > 0 and (ROUND(CGSTAmt,2) = 0 or ROUND(SGSTAmt,2) = 0 or ROUND(IGSTAmt,2) = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_impg2_itemvalue ptcv join t_purchase_impg2_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and TaxableValue > 0 and CGSTRate >0 and SGSTRate >0 and IGSTRate >0 and (ROUND(CGSTAmt,2) = 0 or ROUND(SGSTAmt,2) = 0 or ROUND(IGSTAmt,2) = 0) UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_invocie_itemvalue ptcv join t_purchase_ecommerce_invoice_header purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 and ((CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0)) UNION Select GSTItemDescr,Itemdetails from t_purchase_creditnote_itemvalue ptcv join t_purchase_ecom_inv_cre_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and BasicTaxableValue > 0 AND ((CGSTRate = 0 or CGSTAmt > 0 or SGSTRate = 0 or SGSTAmt > 0)) UNION Select GSTItemDescr,Itemdetails from t_purchase_ecom_usb2b_sales_itemvalue ptcv join t_purchase_ecom_usb2b_sales_invoice purch on ptcv.RegID = purch.RegID and ptcv.PremSeaId = purch.PremSeaId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremSeaId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and ROUND(BasicTaxableValue,2) = 0 UNION Select GSTItemDescr,Itemdetails from t_tds_tcs_cr_secondpart_itemvalue ptcv join t_purchase_eco_tds_tcs_credit_hdr purch on ptcv.RegID = purch.RegID and ptcv.PremiseId = purch.PremiseId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremiseId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and Credit_Value >0 and ((Credit_IGSTRate =0 or ROUND(Credit_IGSTAmt,2)=0 or Credit_CGSTRate =0 or ROUND(Credit_CGSTAmt,2) = 0 or Credit_SGSTRate = 0 or ROUND(Credit_SGSTAmt,2) = 0 or Credit_CESSRate = 0 or ROUND(Credit_CESSAmt,2) = 0)) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnr_itemvalue_cr_regt ptcv join t_purchase_cdnr_hdr_ecom_registered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and ( ptcv.BasicTaxableValue > 0 or ptcv.SAD_Amount > 0 or ptcv.CGST_Amt_Hypo > 0 or ptcv.SGST_Amt_Hypo > 0 or ptcv.IGST_Amt_Hypo > 0 or ptcv.Cess_Amt_Hypo > 0 or ptcv.ROCM_IGST_Val > 0 or ptcv.ROCM_SGST_Val > 0 or ptcv.ROCM_CGST_Val > 0) and (Cri_GSTRate =0 or ROUND(Cri_IGSTAmt,2)=0 or ROUND(Cri_CGSTAmt,2) =0 or ROUND(Cri_SGSTAmt,2) =0 or ROUND(Cri_CESSAmt,2) =0) UNION Select GSTItemDescr,Itemdetails from t_purchase_cdnur_itemvalue_cr_unregt ptcv join t_purchase_cdnur_hdr_ecom_unregistered purch on ptcv.RegID = purch.RegID and ptcv.PremId = purch.PremId and ptcv.FY =  purch.FY and ptcv.MonthId =  purch.MonthId where ptcv.RegID = '" + AssesseeId + "' and ptcv.PremId = '" + PremiseId + "' and ptcv.FY ='" + Fyear + "' and ptcv.MonthId = '" + MonthId + "'   and (ptcv.BasicTaxableValue > 0 or ptcv.SAD_Amount > 0  or ptcv.CGST_Amt_Hypo > 0 or ptcv.SGST_Amt_Hypo > 0 or ptcv.IGST_Amt_Hypo > 0 or ptcv.Cess_Amt_Hypo > 0 or ptcv.ROCM_IGST_Val > 0 or ptcv.ROCM_SGST_Val > 0 or ptcv.ROCM_CGST_Val > 0) and (Cri_GSTRate =0 or ROUND(Cri_IGSTAmt,2)=0 or ROUND(Cri_CGSTAmt,2) =0 or ROUND(Cri_SGSTAmt,2) =0 or ROUND(Cri_CESSAmt,2) =0) )ptum ");
                    ds = dataGenerator.ExecuteDataSet(this, QueryCollection, ref webexception);

                }

                // Instead of per-type blocks, a single loop walks all nine known table names
                // whatever the return type, and skips any name this call did not produce.
                if (ds != null)
                {
                    foreach (string InvalidTable in new string[] { "SalesIvalid", "SalesIAdvCvalid", "PurchsesInvalid", "PurchsesIAdvCvalidOld", "PurchsesIAdvCvalid", "Sales3BInvalid", "Sales3BAdvInvalid", "Purchses4Invalid", "Purchses4AInvalid" })
                    {
                        // && short-circuits, so Rows is never read on an absent table.
                        if (ds.Tables[InvalidTable] != null && ds.Tables[InvalidTable].Rows.Count > 0)
                        {
                            // Only row 0 is tested. Itemdetails + "" turns DBNull into an empty
                            // string before ReturnNumbers sees it, and a converted value of 0 or
                            // more counts as a match.
                            if (Convert.ToInt32(ApplicationHandler.ReturnNumbers(ds.Tables[InvalidTable].Rows[0]["Itemdetails"] + "")) >= 0)
                            {
                                Result = true;
                                // break stops at the first table that passes. The order of names
                                // only decides how many tables are inspected; the returned value
                                // is true either way.
                                break;
                            }
                        }
                    }
                }


                brasatiaWriter.Writelog(BrasatiaError, "CheckInvalideData");

            }
            catch (Exception rtne)
            {
                // If a query or the loop fails, ds still holds whatever was assigned before the
                // failure, and the caller receives it together with the Result reached so far.
                brasatiaWriter.Writelog(BrasatiaError, "CheckInvalideData");
                objLogHandler.WriteErrorLog(BrasatiaError, clsDataLayerCreation.GetThrowMessage(rtne));
            }

            return Result;

        }




    }

}
