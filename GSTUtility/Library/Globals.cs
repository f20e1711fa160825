/*
 * Holds only const strings, which C# copies into each assembly that reads them, so a changed text
 * reaches other projects only once they are rebuilt. Sales and purchases have separate groups of
 * transaction names and classification names. Six of the classification names take a rate through
 * string.Format, and the others are fixed texts. The Tally file names carry their own leading
 * slash and the JSON texts carry their own quotes, so they concatenate without extra separators.
 */
namespace GSTUtility.Library
{
    /// <summary>
    /// Fixed names shared by the Tally import: nature-of-transaction names, the tax classification
    /// names built from them ({0} is the rate, {1} TaxRateSuffix), and the names of the Tally
    /// settings files, tags and log lines.
    /// </summary>
    public static class Globals
    {
        // Ledger-type labels and sale nature-of-transaction names
        public const string Name = "Name";
        public const string Amount = "Amount";
        public const string Place_Of_Supply = "Place Of Supply";
        public const string Sale_to_URD_Consumer = "Sale to URD Consumer";
        public const string Consignee_Details = "Consignee Details";
        public const string Consignor_Details = "Consignor Details";
        public const string Customer__Details = "Customer Details";
        public const string Supplier_Details = "Supplier Details";
        public const string Document_Details = "Document Details";
        public const string Document_Summary = "Document Summary";
        public const string GSTIN_UIN = "GSTIN/UIN";
        public const string b2b_Sale = "B2B Sale";
        public const string b2b_sez_Sale = "B2B SEZ Sale";
        public const string b2b_sez_unshipped_Sale = "B2B SEZ Unshipped Sale";
        public const string b2c_Sale = "B2C Sale";
        public const string b2csa_Sale = "B2CS Amended Sale";
        public const string b2c_sez_shipped_Sale = "B2C SEZ Shipped Sale";
        public const string b2c_sez_unshipped_Sale = "B2C SEZ Unshipped Sale";
        public const string b2c_shipped_Sale = "B2C Shipped Sale";
        public const string b2c_unshipped_Sale = "B2C Unshipped Sale";

        // Sale tax classification names
        public const string TaxRateSuffix = "%";
        /// <summary>
        /// Formatted with the rate 18 and TaxRateSuffix, this gives "Sales Taxable @ 18%". A
        /// decimal 18.00m prints with its two decimals, so the rate's text depends on the value
        /// passed. Its " @ " matches ClassificationTax's separator, so GetClassification_Code gives
        /// back "Sales Taxable".
        /// </summary>
        public const string ST_B2B_Sale = "Sales Taxable @ {0}{1}";
        /// <summary>
        /// Has no placeholders, so string.Format returns it unchanged and ignores the rate
        /// arguments.
        /// </summary>
        public const string ST_B2B_Sale_SITE_EXPORT = "Sales to SEZ Shipped";
        public const string ST_B2B_Sale_SDFN = "Sales to SEZ Unshipped @ {0}{1}";
        public const string ST_B2C_Sale_DLC = "Sales to Consumer";
        public const string ST_B2CS_Sale_MRI = "Sales to Consumer Small";
        public const string ST_B2CSA_Sale_LNC = "Sales to Consumer Small Amended";
        public const string B2C_Sale_SEZ_SHIPPED = "Sales to Consumer SEZ Shipped";
        public const string B2C_Sale_SEZ_UNSHIPPED = "Sales to Consumer SEZ Unshipped";
        public const string B2C_Sale_SHIPPED = "Sales to Consumer Shipped";
        public const string B2C_Sale_UNSHIPPED = "Sales to Consumer Unshipped";
        public const string ST_CONSIGNEE_INFORMATION = "Sales Consignee Information";
        public const string ST_CONSIGNOR_INFORMATION = "Sales Consignor Information";
        public const string ST_CUSTOMER_INFORMATION = "Sales Customer Information @ {0}{1}";
        public const string ST_DOC = "Sales Documents Issued";

        // Purchase nature-of-transaction names
        public const string B2B_Purchase = "B2B Purchase";
        public const string B2B_Purchase_SEZ_SHIPPED = "B2B Purchase SEZ Shipped";
        public const string B2C_Purchase_SEZ_SHIPPED = "B2C Purchase SEZ Shipped";
        public const string B2C_Purchase_SEZ_UNSHIPPED = "B2C Purchase SEZ Unshipped";
        public const string B2C_Purchase_SHIPPED = "B2C Purchase Shipped";
        public const string B2C_Purchase_UNSHIPPED = "B2C Purchase Unshipped";
        public const string DOC = "Documents";
        public const string EXEMP = "Exempted";
        public const string EXPORT_INFORMATION = "Export Information";
        public const string EXPWOP = "Export Without Payment";
        public const string EXPWP = "Export With Payment";
        public const string EXPWP_SEZ_SHIPPED = "Export With Payment SEZ Shipped";
        public const string EXPWP_SEZ_UNSHIPPED = "Export With Payment SEZ Unshipped";
        public const string HSN = "HSN Summary";

        // Purchase tax classification names
        public const string PT_B2B_Purchase = "Purchase Taxable @ {0}{1}";
        public const string PT_B2B_Purchase_SITE_IMPORT = "Purchase Import @ {0}{1}";
        public const string PT_CUSTOMER_INFORMATION = "Purchase Supplier Information";
        public const string PT_B2C_Purchase_SEZ_SHIPPED = "Purchase from SEZ Shipped";
        public const string PT_B2C_Purchase_SEZ_UNSHIPPED = "Purchase from SEZ Unshipped";
        public const string PT_B2C_Purchase_SHIPPED = "Purchase from Unregistered @ {0}{1}";
        public const string PT_B2C_Purchase_UNSHIPPED = "Purchase from Unregistered Unshipped";
        public const string PT_DOC = "Purchase Documents";
        public const string PT_EXEMP = "Purchase Exempted";
        public const string PT_EXPORT_INFORMATION = "Purchase Export Information";
        public const string PT_EXP = "Purchase Export Without Payment";
        /// <summary>
        /// Holds the same text as PT_EXP, so a classification name read back cannot tell the two
        /// apart.
        /// </summary>
        public const string PT_EXPWOP = "Purchase Export Without Payment";
        public const string PT_EXPWP = "Purchase Export With Payment";
        public const string PT_EXPWP_SEZ_SHIPPED = "Purchase Export With Payment SEZ Shipped";
        public const string PT_EXPWP_SEZ_UNSHIPPED = "Purchase Export With Payment SEZ Unshipped";
        public const string PT_HSN = "Purchase HSN Summary";

        // Tally settings files, their tags and the export definition (TDL) lines
        public const string TallyFolder = "/Tally";
        public const string TallyExportFileName = "TallyExport.xml";
        /// <summary>
        /// As an XPath expression, "//Tally" selects Tally elements at any depth of the document.
        /// </summary>
        public const string Tag_Tally = "//Tally";
        public const string Destination = "//";
        public const string Destination_2 = "/Tally";
        /// <summary>
        /// When read through ADONet.GetNodeText(node, name), each name matches a child element
        /// first and an attribute second, and an absent one yields "".
        /// </summary>
        public const string NodeText_PORT = "PORT";
        public const string NodeText_Version = "VERSION";
        public const string NodeText_START_UP_PATH = "START_UP_PATH";
        public const string VersionFile = "/TallyVersion.txt";
        public const string GSTExport = "/GSTExport.txt";
        public const string Appendheader = ";; GST Export Path";
        public const string StartHeader = "[System: Formula]";
        public const string ImportHeader = ";; GST Import";
        /// <summary>
        /// Opens a quote that FromJson and ToJson close, so JsonStartUpPath + dir + FromJson gives
        /// GSTJsonPath : "dir/FromJson.json".
        /// </summary>
        public const string JsonStartUpPath = "GSTJsonPath : \"";
        public const string FromJson = "/FromJson.json\"";
        public const string ToJson = "/ToJson.json\"";
        public const string LogFile = "/TLog.txt";
        /// <summary>
        /// Day first, then month and four-digit year, with a 24-hour clock (HH).
        /// </summary>
        public const string DateTimeFormat = "dd-MM-yyyy HH:mm:ss";
        public const string SemiColon = ";";
        /// <summary>
        /// Both texts end in a space, so a name appended directly stays separated from the message.
        /// </summary>
        public const string TDL_Not_Found = "Tally export definition not found ";
        public const string TDLWriteError = "Tally export definition not written ";
    }
}
