/*
 * Loads GST reporting data from a SQL Server database chosen per assessee. getConnectionString
 * reads AssesseeState.xml from the application folder to build the connection string. getData
 * opens one connection with it and fills a DataSet table by table with parameterised queries,
 * bounded by a period and a registration value, then closes the connection in a finally block.
 * GetCompanyList only supplies a placeholder entry for a selection list. A second namespace holds
 * DatabaseInitializer, whose constructor registers an OLE DB connection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using GSTEntity;

namespace GSTDALC
{
  public  partial class SAGE: BaseDALC
    {
      public SAGE(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { 

        }


      private static XmlDocument  xmlConfig =null;
      /// <summary>
      /// These values are static, so every call to getConnectionString overwrites them for all SAGE
      /// instances; they hold the settings from the last lookup.
      /// </summary>
      private static string DatabaseServer="";
        private static string  DatabaseName="" ;
        private static string DatabaseUserID="";
        private static string DatabasePassword="";


        /// <summary>
        /// Fills the static connection fields as a side effect; they are cleared first, so a lookup
        /// that finds no matching AssesseeID yields a connection string with empty values.
        /// </summary>
        private static string getConnectionString(long AssesseeID)
        {
            XmlDocument xmlDoc = new XmlDocument();
            DatabaseServer = DatabaseName = DatabaseUserID = DatabasePassword = "";
            // The file is read again on every call, so edits to it take effect on the next lookup
            // without a restart.
            xmlDoc.Load(AppDomain.CurrentDomain.BaseDirectory + "AssesseeState.xml");

            // With more than one Assessee_State entry, the matching AssesseeID is searched for.
            // With a single entry, that entry is used whatever its AssesseeID: a file holding only
            // ID 7 still serves a request for ID 12.
            if (xmlDoc.SelectNodes("/Assessee_StateList/Assessee_State").Count > 1)
            {
                foreach (XmlNode node in xmlDoc.SelectNodes("/Assessee_StateList/Assessee_State"))
                {
                    // Entries lacking an AssesseeID element are skipped rather than converted.
                    if(node.SelectSingleNode("AssesseeID")!=null)
                    {
                    if (AssesseeID == Convert.ToInt64(node.SelectSingleNode("AssesseeID").InnerText))
                    {
                        DatabaseServer = node.SelectSingleNode("DatabaseServer").InnerText.Trim();
                        DatabaseName = node.SelectSingleNode("DatabaseName").InnerText.Trim();
                        DatabaseUserID = node.SelectSingleNode("DatabaseUserID").InnerText.Trim();
                        // The stored password text goes through
                        // clsPasswordTransformer.sgGetPlainPassword before it is placed in the
                        // connection string.
                        DatabasePassword = clsPasswordTransformer.sgGetPlainPassword(node.SelectSingleNode("DatabasePassword").InnerText.Trim());
                        // The first entry with a matching ID wins, and later duplicates are
                        // ignored.
                        break;
                    }
                    }
                  
                }
            }
            else
            {
                XmlNode node = xmlDoc.SelectSingleNode("/Assessee_StateList/Assessee_State");
                DatabaseServer = node.SelectSingleNode("DatabaseServer").InnerText.Trim();
                DatabaseName = node.SelectSingleNode("DatabaseName").InnerText.Trim();
                DatabaseUserID = node.SelectSingleNode("DatabaseUserID").InnerText.Trim();
                DatabasePassword = clsPasswordTransformer.sgGetPlainPassword(node.SelectSingleNode("DatabasePassword").InnerText.Trim());

            }
            // Values are concatenated as they stand: server S, database D, user U and password P
            // give Data Source=S;Initial Catalog =D;Persist Security Info=True;User
            // ID=U;Password=P.
            return ("Data Source=" + DatabaseServer + ";Initial Catalog ="  + DatabaseName + ";Persist Security Info=True;User ID=" + DatabaseUserID + ";Password="+ DatabasePassword + ""); ;
        }

        private static void AddParameter(SqlDataAdapter adapter, string name, object value)
        {
            // A null value becomes an empty string, so every placeholder named in a query gets a
            // value even when the caller passes null.
            adapter.SelectCommand.Parameters.AddWithValue(name, value ?? string.Empty);
        }

        /// <summary>
        /// Returns a one-item list whose only entry is the prompt text. The catch reports any
        /// failure in a message box and still returns the list built so far.
        /// </summary>
        public System.Collections.Generic.List<GST_TallyCompList> GetCompanyList()
        {
            List<GST_TallyCompList> TallyCompList = new List<GST_TallyCompList>();
            try
            {

                GST_TallyCompList Item = new GST_TallyCompList();
                Item.Compname = ("--Please Select your Company--");
                TallyCompList.Add(Item);
            }
            catch (Exception ex)
            {
                DialogResult result = MessageBox.Show("The Following Exception Was Encountered: " + ex.Message);
            }
            return TallyCompList;
        }


        /// <summary>
        /// PeriodFrom and PeriodTo are dd/mm/yyyy text, converted on the server with style 103.
        /// Global_ELDABEX is compared with Gst_reg_number for ledgers and br_num for vouchers.
        /// Result tables are named group, ledger, voucher, hsn and hsnmaster. Exceptions are caught
        /// without rethrowing, so a failure partway returns only the tables filled before it, and a
        /// failed open returns an empty DataSet.
        /// </summary>
        public DataSet getData(string company, string PeriodFrom, string PeriodTo, long Global_AsseesseID, string Global_ELDABEX)
        {
            DataSet objDS = new DataSet();
            SqlConnection objcon = new SqlConnection(getConnectionString(Global_AsseesseID));

            try
            {
                // One open connection serves every query, and the adapters leave it open until the
                // finally block closes it through clsSQLConnectionUtil.
                objcon.Open();

                string str, str6;

                SqlDataAdapter cmdsd = new SqlDataAdapter("SELECT * FROM mst_group", objcon);
                int ctr1 = cmdsd.Fill(objDS, "group");
                Console.WriteLine(objDS.Tables["group"].Rows.Count + " Rows from --> group ");

                // Periods are compared as MONTH*100+YEAR, e.g. April 2023 gives 402023, against
                // the same value computed from the dd/mm/yyyy period text.
                str = "SELECT * FROM mst_ledger WHERE MONTH(date_from)*100+YEAR(date_from)>=MONTH(Convert(datetime,@PeriodFrom,103))*100+YEAR(Convert(datetime,@PeriodFrom,103)) AND  MONTH(date_to)*100+YEAR(date_to)<=MONTH(Convert(datetime,@PeriodTo,103))*100+YEAR(Convert(datetime,@PeriodTo,103)) AND Gst_reg_number =@ELDABEX";

                cmdsd = new SqlDataAdapter(str, objcon);
                AddParameter(cmdsd, "@PeriodFrom", PeriodFrom);
                AddParameter(cmdsd, "@PeriodTo", PeriodTo);
                AddParameter(cmdsd, "@ELDABEX", Global_ELDABEX);
                int ctr2 = cmdsd.Fill(objDS, "ledger");

                Console.WriteLine(objDS.Tables["ledger"].Rows.Count + " Rows from --> ledger ");

                // A voucher counts when its date lies in the period inclusive and its type is
                // flagged for accounting or inventory in cfg_vouchertype. Its HSN value must be
                // neither null nor NA, and it must be either not flagged cancelled or not remarked
                // Cancelled.
                object strinvoice = ("SELECT * FROM  tbl_voucher WHERE br_num =@ELDABEX AND Voucher_date >=Convert(datetime,@PeriodFrom,103) AND Voucher_date<=Convert(datetime,@PeriodTo,103)  AND (vouchertypename IN (select vouchertypename from  cfg_vouchertype WHERE (ISNULL(Accounting_type,0)='1' OR ISNULL(Inventory_type,0)='1')))  AND ((Gst_supply_type_hsncode NOT IN ('NA')) AND (Gst_supply_type_hsncode IS NOT NULL) AND ((is_cancel_voucher= '0') OR (remarks <> 'Cancelled'))) ");
                cmdsd = new SqlDataAdapter(Convert.ToString(strinvoice), objcon);
                AddParameter(cmdsd, "@PeriodFrom", Convert.ToString(PeriodFrom));
                AddParameter(cmdsd, "@PeriodTo", Convert.ToString(PeriodTo));
                AddParameter(cmdsd, "@ELDABEX", Global_ELDABEX);
                Console.WriteLine(cmdsd.SelectCommand.CommandText);
                int ctr3 = cmdsd.Fill(objDS, "voucher");

                Console.WriteLine(objDS.Tables["voucher"].Rows.Count + " Rows from --> voucher ");

                // Allocation rows use a wider voucher filter than the voucher table. A voucher
                // also qualifies through its Gst_nature_transaction or an Update_inventory value
                // of 1, ISNULL folds the null and NA checks into one test, and no cancellation
                // check applies.
                object strallocation = "SELECT * FROM  trn_voucher_inventory_allocations WHERE voucher_guid in ( SELECT voucher_guid FROM  tbl_voucher WHERE br_num =@ELDABEX AND Voucher_date >=Convert(datetime,@PeriodFrom,103) AND Voucher_date<=Convert(datetime,@PeriodTo,103)  AND (vouchertypename IN (select vouchertypename from  cfg_vouchertype WHERE (ISNULL(Accounting_type,0)=1 OR ISNULL(Inventory_type,0)=1))  or  Gst_nature_transaction in (select Gst_nature_transaction from  cfg_vouchertype WHERE (ISNULL(Accounting_type,0)=1 OR ISNULL(Inventory_type,0)=1)) or Update_inventory=1) AND ISNULL(gst_supply_type_HSNCode,'NA') !='NA' )";
                cmdsd = new SqlDataAdapter(Convert.ToString(strallocation), objcon);
                AddParameter(cmdsd, "@PeriodFrom", Convert.ToString(PeriodFrom));
                AddParameter(cmdsd, "@PeriodTo", Convert.ToString(PeriodTo));
                AddParameter(cmdsd, "@ELDABEX", Global_ELDABEX);
                // This query and the next both fill the hsn table, so their rows are combined
                // there and the later count reports the total.
                int ctr6 = cmdsd.Fill(objDS, "hsn");

                Console.WriteLine(objDS.Tables["hsn"].Rows.Count + " Rows from --> allocation ");


                // HSN/SAC rows follow the same voucher selection as the voucher query above,
                // matched through voucher_guid.
                object strhsn = "SELECT * FROM  trn_voucher_hsnsac WHERE voucher_guid in ( SELECT voucher_guid FROM  tbl_voucher WHERE br_num =@ELDABEX AND Voucher_date >=Convert(datetime,@PeriodFrom,103) AND Voucher_date<=Convert(datetime,@PeriodTo,103)  AND (vouchertypename IN (select vouchertypename from  cfg_vouchertype WHERE (ISNULL(Accounting_type,0)=1 OR ISNULL(Inventory_type,0)=1))) AND ((Gst_supply_type_hsncode NOT IN ('NA')) AND (Gst_supply_type_hsncode IS NOT NULL) AND ((is_cancel_voucher= '0') OR (remarks <> 'Cancelled'))))";
                cmdsd = new SqlDataAdapter(Convert.ToString(strhsn), objcon);
                AddParameter(cmdsd, "@PeriodFrom", Convert.ToString(PeriodFrom));
                AddParameter(cmdsd, "@PeriodTo", Convert.ToString(PeriodTo));
                AddParameter(cmdsd, "@ELDABEX", Global_ELDABEX);
                int ctr4 = cmdsd.Fill(objDS, "hsn");
                Console.WriteLine(objDS.Tables["hsn"].Rows.Count + " Rows from --> hsn ");

                // Master HSN rows must apply from on or before the period start. They must be
                // taxable with at least one positive IGST, SGST or CGST rate, or be nil rated or
                // exempted. Ordering by Gst_applicable_from puts older entries first.
                str6 = "select * from mst_hsn where Gst_applicable_from <= Convert(datetime,@PeriodFrom,103) AND ((Gst_Taxability='Taxable' and (IGST_Rate>0 or SGST_rate >0 or CGST_Rate>0)) or Gst_Taxability='Nil Rated' or Gst_Taxability='Exempted') Order by Gst_applicable_from";
                cmdsd = new SqlDataAdapter(str6, objcon);
                AddParameter(cmdsd, "@PeriodFrom", PeriodFrom);
                int ctr8 = cmdsd.Fill(objDS, "hsnmaster");
                Console.WriteLine(objDS.Tables["hsnmaster"].Rows.Count + " Rows from --> hsnmaster ");
            }
            catch (Exception)
            {
            }
            finally
            {
                clsSQLConnectionUtil.g_PrivateCloseSQLConnection(objcon);
            }
            return objDS;
        }


    }

}

namespace Support
{
    /// <summary>
    /// All the work happens in construction: clsOledbDatabaseUtil.BuildAndRegisterConnection is
    /// called with the data directory from AppDataPaths and the static Access credential members of
    /// GSTApplicatationClass.
    /// </summary>
    internal sealed class DatabaseInitializer
    {
        private WebtelException.WebtelException webException;
        private GSTDALC.clsOledbDatabaseUtil oledbDatabaseUtil;
        public DatabaseInitializer(GSTDALC.GSTApplicatationClass applicationClass)
        {
            bool connected = GSTDALC.clsOledbDatabaseUtil.BuildAndRegisterConnection(AppDataPaths.GetDataDirectory(),
                          GSTDALC.GSTApplicatationClass.Accessdbusername
                      , GSTDALC.GSTApplicatationClass.AccessDbPassword
                                                          , GSTDALC.GSTApplicatationClass.Accessdbcomp);
        }
    }
}
