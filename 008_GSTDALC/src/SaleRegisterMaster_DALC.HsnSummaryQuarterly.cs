/*
 * Builds the SQL for the quarterly HSN summary of a GSTR-1 return for one assessee, premise,
 * financial year and month, and runs it through the data manager as one batch. Named query strings
 * go into the shared mySelectQuery dictionary, with wording for MySQL or Oracle chosen by the
 * registered database type, and the set of queries chosen by ReturnType. Failures are logged and
 * not rethrown, so callers always receive a DataSet, possibly empty.
 */
namespace GSTDALC
{
    using DatabaseLayer;
    using System;
    using System.Data;
    using System.Globalization;
    using WebtelException;

    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the named queries for the current call. The dictionary is replaced at the start of
        /// each call, so keys from an earlier call never reach ExecuteQuery.
        /// </summary>
        private System.Collections.Generic.Dictionary<string, string> mySelectQuery;

        public DataSet GSTR1_GetHSNSummaryDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, int ReturnType, ref global::WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet so that the method still returns a non-null result when
            // validation or the query run throws.
            DataSet s = new DataSet();
            this.mySelectQuery = new System.Collections.Generic.Dictionary<string, string>();
            try
            {
                long monthNumber;
                // Only a whole number in invariant culture passes, so a value such as "04" passes
                // and "Q1" throws. The raw string, not the parsed number, is what goes into the
                // SQL below.
                if (!long.TryParse(MonthId, NumberStyles.Integer, CultureInfo.InvariantCulture, out monthNumber))
                {
                    // This throw is caught by the catch block below, so the caller gets the empty
                    // DataSet and a log entry rather than an exception.
                    throw new ArgumentException("MonthId must be a whole number.", "MonthId");
                }
                if (ApplicationRegistration_DALC.ApplicationDatatype == RegistrationCommn.AppDatatype.MYSQL)
                {
                    // ReturnType 0 queues four queries and 1 queues one. Any other value leaves
                    // the dictionary empty, and that empty dictionary is still passed to
                    // ExecuteQuery.
                    switch (ReturnType)
                    {
                        case 0:
                            {
                                // Combines two sources. Rows with ReturnType=1 in
                                // network_r1summary are aggregated per HSN code and description,
                                // and rows with ReturnType=2 in network_hsn_summery are appended
                                // as stored. The rate is AVG(TaxRate)*100, so a stored 0.18 shows
                                // as 18. Tax is intra-state plus inter-state tax rounded to two
                                // places, and cess adds the additional cess. Spaces are stripped
                                // from HSN codes in both parts.
                                this.mySelectQuery["GSTR1HSNSummeryQrtlyB2B"] = "SELECT REPLACE(HSNCode,' ',''),DescriptionOfGoods,'' AS UnitOfMeasurement,SUM(TotalQty) AS TotalQty,'' AS ExchangeRate," +
                                        " SUM(BillTaxableValue) AS TotalValue,(AVG(TaxRate)*100) AS InGSTRate, ROUND((SUM(IntraStateTaxAmount)+SUM(InterStateTaxAmount)),2) AS InGST, ROUND((SUM(CessAmount)+SUM(AddlCessAmount)),2) AS InCESS  FROM  network_r1summary WHERE AssesseeId=" + AssesseeId + "" +
                                        " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0  AND ReturnType=1 AND IsActive=1 GROUP BY HSNCode,DescriptionOfGoods" +
                                        " UNION ALL SELECT REPLACE(HSNCode,' ',''),DescriptionOfGoods,'' AS UnitOfMeasurement,''TotalQty,'' AS ExchangeRate,TotalTaxableValue,GSTRate" +
                                        " ,ROUND((TotalIGST+TotalCGST+TotalUTGST),2),TotalCess FROM network_hsn_summery WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "  AND FYear=" + Fyear + " AND MonthId=" + MonthId + "  AND ReturnType=2 AND IsActive=1";
                                // The LEFT JOIN keeps network_hsn_summery rows even when their UOM
                                // has no match in the unit quantity code table. In that case the
                                // unit column is null.
                                this.mySelectQuery["GstHsnUom"] = "SELECT ExchangeRate,Uqc.UnitOfMeasurement FROM network_hsn_summery hsn" +
                                " LEFT JOIN network_unitquantitycode uqc ON hsn.UOM=uqc.UnitOfMeasurement" +
                                " WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1 UNION ALL " +
                                " SELECT IsExchangeRate AS ExchangeRate,rp1.UnitOfMeasurement FROM network_r1summary rp1" +
                                " WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1" +
                                " GROUP BY rp1.UnitOfMeasurement";
                                // Returns two rows: a count of HSN lines with ReturnType=1, then
                                // the summed TotalCount of the ReturnType=2 parent records.
                                this.mySelectQuery["GetTotalInvoice"] = "SELECT COUNT(InvoiceNumber) AS TotalInvoice FROM network_r1hsn hsn WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                        " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1" +
                                                                        " UNION ALL SELECT SUM(TotalCount) AS TotalInvoice FROM network_hsn_parent par WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                        " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1";
                                // GROUP BY InvoiceId yields one row per invoice holding that
                                // invoice's line count, followed by the parent-record sum. For
                                // example, invoice A with 3 lines and invoice B with 2 lines give
                                // rows 3 and 2 plus the sum row, where GetTotalInvoice gives 5.
                                this.mySelectQuery["TotalBillCount"] = "SELECT COUNT(InvoiceId) AS TotalBill FROM network_r1hsn hsn WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                   " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1 GROUP BY InvoiceId" +
                                                                   " UNION ALL SELECT SUM(TotalCount) AS TotalBill FROM network_hsn_parent par WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                   " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1";
                                break;
                            }
                        case 1:
                            // IfNull turns a missing SincerityText into an empty string, so
                            // readers of this column see '' instead of NULL.
                            this.mySelectQuery["GstHsnChangedFields"] = "SELECT ChangedFields,IfNull(SincerityText,'') AS SincerityText from network_parentsincerity WHERE AssesseeId = " + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND " +
                                                                        " ReportingFor=0  AND ReturnType=2 AND ReturnCounter=0 AND IsActive =1 ";
                            break;
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == RegistrationCommn.AppDatatype.ORACLE)
                {
                    if (ReturnType == 0)
                    {
                        this.mySelectQuery["GSTR1HSNSummeryQrtlyB2B"] = "SELECT REPLACE(HSNCode,' ',''),DescriptionOfGoods,'' AS UnitOfMeasurement,SUM(TotalQty) AS TotalQty,'' AS ExchangeRate," +
                                  " SUM(BillTaxableValue) AS TotalValue,(AVG(TaxRate)*100) AS InGSTRate, ROUND((SUM(IntraStateTaxAmount)+SUM(InterStateTaxAmount)),2) AS InGST, ROUND((SUM(CessAmount)+SUM(AddlCessAmount)),2) AS InCESS  FROM  network_r1summary WHERE AssesseeId=" + AssesseeId + "" +
                                  " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0  AND ReturnType=1 AND IsActive=1 GROUP BY HSNCode,DescriptionOfGoods" +
                                  " UNION ALL SELECT REPLACE(HSNCode,' ',''),DescriptionOfGoods,'' AS UnitOfMeasurement,''TotalQty,'' AS ExchangeRate,TotalTaxableValue,GSTRate" +
                                  " ,ROUND((TotalIGST+TotalCGST+TotalUTGST),2),TotalCess FROM network_hsn_summery WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "  AND FYear=" + Fyear + " AND MonthId=" + MonthId + "  AND ReturnType=2 AND IsActive=1";

                        // Here the join is INNER, so network_hsn_summery rows whose UOM has no
                        // match in the unit code table are dropped.
                        this.mySelectQuery["GstHsnUom"] = "SELECT ExchangeRate,Uqc.UnitOfMeasurement FROM network_hsn_summery hsn" +
                           " INNER JOIN network_unitquantitycode uqc ON hsn.UOM=uqc.UnitOfMeasurement" +
                           " WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1 UNION ALL " +
                           " SELECT MAX(IsExchangeRate) AS ExchangeRate,rp1.UnitOfMeasurement FROM network_r1summary rp1" +
                           " WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1" +
                           " GROUP BY rp1.UnitOfMeasurement";
                        this.mySelectQuery["GetTotalInvoice"] = "SELECT COUNT(InvoiceId) AS TotalInvoice FROM network_r1hsn hsn WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1" +
                                                                 " UNION ALL SELECT SUM(TotalCount) AS TotalInvoice FROM network_hsn_parent par WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                                 " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1";
                        this.mySelectQuery["TotalBillCount"] = "SELECT COUNT(InvoiceId) AS TotalBill FROM network_r1hsn hsn WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                               " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReportingFor=0 AND ReturnCounter=0 AND ReturnType=1 AND IsActive=1 GROUP BY InvoiceId" +
                                                               " UNION ALL SELECT SUM(TotalCount) AS TotalBill FROM network_hsn_parent par WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "" +
                                                               " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND ReturnType=2 AND IsActive=1";
                    }
                    else if (ReturnType == 1)
                    {
                        // nvl supplies the empty-string default. The quoted alias keeps the column
                        // name in mixed case, because Oracle would otherwise return it in upper
                        // case.
                        this.mySelectQuery["GstHsnChangedFields"] = "SELECT ChangedFields,nvl(SincerityText,'') AS \"SincerityText\" from network_parentsincerity WHERE AssesseeId = " + AssesseeId + " AND PremiseId=" + PremiseId + " AND FYear=" + Fyear + " AND MonthId=" + MonthId + " AND " +
                                                                     " ReportingFor=0  AND ReturnType=2 AND ReturnCounter=0 AND IsActive =1 ";
                    }
                }
                // Every query queued above runs in this one call. Problems the data manager
                // reports through webexception are passed back to the caller by ref.
                s = this.DataMangerObject.ExecuteQuery(this, this.mySelectQuery, ref webexception);
                // The exit entry is written only when the run finishes without throwing. The catch
                // block writes "Error" instead.
                this.WebGSTTrace.WriteSessionLog(this.WebtelError, "Exit");
            }
            catch (Exception exc)
            {
                // The exception is logged with its stack trace and then swallowed, so s keeps
                // whatever it held when the exception was thrown.
                this.WebGSTTrace.WriteSessionLog(this.WebtelError, "Error");
                this.ErrorLog.Write_Log(this.WebtelError, this.Existing.GetStackTrace(exc));
            }
            return s;
        }
    }
}
