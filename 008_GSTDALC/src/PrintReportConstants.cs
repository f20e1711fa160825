/*
 * Holds the names used by the print-report data classes, plus one helper that renames a DataTable
 * column to its print header. The two trace labels are true constants whose values equal their own
 * identifiers. Every other public string member is a static read-only property whose getter throws
 * NotSupportedException, built by one shared private factory. ChangecolumnName uses none of those
 * properties: it takes the header text from its caller, derives the expected column name from it
 * and renames at most one column in place.
 */
using System;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The names the print-report classes (Print_GSTR2AReport_DALC, Print_GSTR2Report_DALC,
    /// Print_GSTR4Report_DALC) run their stored procedures and relabel their columns with. The
    /// trace texts are their own names; the procedure parameter names and the print headers are
    /// not part of this source: reading one throws NotSupportedException, so the report stops there.
    /// </summary>
    internal class PrintReportConstants
    {
        /// <summary>
        /// As a const, this value is copied into each calling assembly when that caller is
        /// compiled, so changing the text here reaches a caller only after the caller is rebuilt.
        /// The value is the identifier itself, so a trace entry shows the same word as the code.
        /// </summary>
        public const string METHOD_END = "METHOD_END";
        /// <summary>
        /// Same const rule as METHOD_END; its text differs from METHOD_END's, so the two kinds of
        /// trace entry can be told apart by their text.
        /// </summary>
        public const string METHOD_ERROR = "METHOD_ERROR";

        /// <summary>
        /// Relabels one column of the table with its print header: the column whose name is the
        /// header written with underscores for spaces (case ignored) takes the header as its name.
        /// </summary>
        public static void ChangecolumnName(DataTable table, string header)
        {
            // A null table or a null or empty header returns with no change and no exception. A
            // header made only of spaces passes this check, becomes a key of underscores, and
            // renames a column only if one has exactly that name.
            if (table == null || string.IsNullOrEmpty(header))
                return;
            // Only the space character is replaced, one underscore per space: "Invoice No" gives
            // the key "Invoice_No", and "Bill  Date" with two spaces gives "Bill__Date". Tabs and
            // other whitespace are kept and must appear the same way in the column name.
            string key = header.Replace(" ", "_");
            // Columns are scanned in the table's column order and the search ends at the first
            // match, so if more than one column matches the key, only the earliest is renamed.
            foreach (DataColumn column in table.Columns)
            {
                // The ordinal, case-ignoring comparison does not depend on the current culture, so
                // a column "INVOICE_NO" matches the key "Invoice_No". When no column matches, the
                // loop simply ends and the table is left untouched, so a header with no matching
                // column raises no error.
                if (string.Equals(column.ColumnName, key, StringComparison.OrdinalIgnoreCase))
                {
                    // The rename changes the caller's own table, so any later lookup by the old
                    // underscore name must use the header instead. The DataColumn setter throws
                    // DuplicateNameException if another column in the same table already has this
                    // header as its name.
                    column.ColumnName = header;
                    // Returning right after the rename keeps it to one column and stops the
                    // enumeration as soon as a column's name has changed.
                    return;
                }
            }
        }

        /// <summary>
        /// Returns the exception instead of throwing it, so each getter writes "throw" itself and
        /// the compiler sees that the getter never returns normally. A new exception object is made
        /// on each read, and its message carries the name the getter passes, its own property name,
        /// so the message shows which name was asked for.
        /// </summary>
        private static NotSupportedException NotPartOfSource(string name)
        {
            return new NotSupportedException("The text " + name + " is not part of this source.");
        }

        /// <summary>
        /// GSTR2A print headers. Each getter throws on every read, so a call such as
        /// ChangecolumnName(table, HEADER_...) fails while its argument is being evaluated, before
        /// the method body runs and before any column is touched.
        /// </summary>
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_BUSINESS_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_BUSINESS_NAME"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_GSTIN_UIN { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_GSTIN_UIN"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_FINAL_IN_ITC { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_FINAL_IN_ITC"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_INVOICE_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_INVOICE_NO"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_DATE"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_NO"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_INV_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_INV_DATE"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_DATE"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_NO"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_PROVISIONAL_IN_ITC { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_PROVISIONAL_IN_ITC"); } }
        public static string HEADER_PRINT_GSTR2A_REPORT_COLMN_VARIANCE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2A_REPORT_COLMN_VARIANCE"); } }
        /// <summary>
        /// GSTR2 print headers, with the same throwing getter as the GSTR2A group. A caller
        /// continues past a read only if it catches NotSupportedException or a base type of it.
        /// </summary>
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_BUYER_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_BUYER_NAME"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_BUSINESS_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_BUSINESS_NAME"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_GSTIN_UIN { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_GSTIN_UIN"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_TRADE_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_TRADE_NAME"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_ECO_GSTIN { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_ECO_GSTIN"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_GST_PART_RULE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_GST_PART_RULE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_DATE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_NO"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAXABLE_VALUE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAXABLE_VALUE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAX_PAYABLE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAX_PAYABLE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_CODE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_CODE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_DESC { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_DESC"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_LINE_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_LINE_NO"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_DATE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_NO"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_REV_CHARGE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_REV_CHARGE"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR2_REPORT_COLMN_TAXABLE_VALUE { get { throw NotPartOfSource("HEADER_PRINT_GSTR2_REPORT_COLMN_TAXABLE_VALUE"); } }
        /// <summary>
        /// GSTR4 print headers, built the same way. Some of these names repeat ones in the GSTR2
        /// group, but they are separate properties, so reading one group's member never touches the
        /// other's.
        /// </summary>
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_ASSESSEE_GSTIN { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_ASSESSEE_GSTIN"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_BILL_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_BILL_DATE"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_BILL_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_BILL_NO"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_BUYER_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_BUYER_NAME"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CASTOR_ADD { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CASTOR_ADD"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CESS_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CESS_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CHALLAN_DATE { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CHALLAN_DATE"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CHALLAN_NO { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CHALLAN_NO"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_BUSINESS_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_BUSINESS_NAME"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_GSTIN_UIN { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_GSTIN_UIN"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_TRADE_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_CUST_TRADE_NAME"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_HSN_CODE { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_HSN_CODE"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_HSN_DESC { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_HSN_DESC"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_IGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_IGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_RULE_APPLICABLE { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_RULE_APPLICABLE"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_SGST_AMOUNT { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_SGST_AMOUNT"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_SUPPLIER_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_SUPPLIER_NAME"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_SUPPLIER_STATE_NAME { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_SUPPLIER_STATE_NAME"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_TOTAL_GST_PAYABLE { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_TOTAL_GST_PAYABLE"); } }
        public static string HEADER_PRINT_GSTR4_REPORT_COLMN_VALUE_OF_SUPPLY { get { throw NotPartOfSource("HEADER_PRINT_GSTR4_REPORT_COLMN_VALUE_OF_SUPPLY"); } }
        /// <summary>
        /// The SP_ names throw in the same way: three for GSTR2A (financial year, month, state
        /// code) and six each for GSTR2 and GSTR4, which add assessee, party master type and
        /// premise names.
        /// </summary>
        public static string SP_PRINT_GSTR2A_REPORT_COLMN_FYEAR { get { throw NotPartOfSource("SP_PRINT_GSTR2A_REPORT_COLMN_FYEAR"); } }
        public static string SP_PRINT_GSTR2A_REPORT_COLMN_MONTH { get { throw NotPartOfSource("SP_PRINT_GSTR2A_REPORT_COLMN_MONTH"); } }
        public static string SP_PRINT_GSTR2A_REPORT_COLMN_STATECODE { get { throw NotPartOfSource("SP_PRINT_GSTR2A_REPORT_COLMN_STATECODE"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_ASSESSEEID { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_ASSESSEEID"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_FYEAR { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_FYEAR"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_MONTH { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_MONTH"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_PARTY_MASTER_TYPE { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_PARTY_MASTER_TYPE"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_PREMISEID { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_PREMISEID"); } }
        public static string SP_PRINT_GSTR2_REPORT_COLMN_STATECODE { get { throw NotPartOfSource("SP_PRINT_GSTR2_REPORT_COLMN_STATECODE"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_ASSESSEEID { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_ASSESSEEID"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_FYEAR { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_FYEAR"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_MONTH { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_MONTH"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_PARTY_MASTER_TYPE { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_PARTY_MASTER_TYPE"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_PREMISEID { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_PREMISEID"); } }
        public static string SP_PRINT_GSTR4_REPORT_COLMN_STATECODE { get { throw NotPartOfSource("SP_PRINT_GSTR4_REPORT_COLMN_STATECODE"); } }
        /// <summary>
        /// STR_HEADER_ names cover the four tax amounts (cess, CGST, IGST, SGST) for GSTR2 and
        /// GSTR4. They are distinct members from the HEADER_ amount names of the same report and
        /// tax, and they throw on read in the same way.
        /// </summary>
        public static string STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR4_REPORT_COLMN_CESS_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR4_REPORT_COLMN_CESS_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR4_REPORT_COLMN_CGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR4_REPORT_COLMN_CGST_AMOUNT"); } }
        public static string STR_HEADER_PRINT_GSTR4_REPORT_COLMN_IGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR4_REPORT_COLMN_IGST_AMOUNT"); } }
        /// <summary>
        /// This is the last of the throwing getters. A new name added to this list in the same form
        /// gets the same NotSupportedException message pattern through NotPartOfSource.
        /// </summary>
        public static string STR_HEADER_PRINT_GSTR4_REPORT_COLMN_SGST_AMOUNT { get { throw NotPartOfSource("STR_HEADER_PRINT_GSTR4_REPORT_COLMN_SGST_AMOUNT"); } }
    }
}
