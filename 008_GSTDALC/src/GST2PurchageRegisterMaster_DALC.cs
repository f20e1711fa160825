/*
 * Reads and deletes purchase-register data for an assessee, premise, year and month: gstr2a or
 * gstr2acustomer invoices with their item, HSN, debit/credit note and settlement rows. Each read
 * picks its table and filters from global flags on ApplicationRegistration_DALC (party-master
 * type, party level and edition), read afresh on every call. A fetch method puts its main
 * statement under packet_TAG_SQL and any further statements under packet_TAG_SQLDESCRIPTION, which
 * AppendSqlDescription joins with semicolons, and then hands the dictionary to Packet. LstQuery is
 * the only state the methods share: each public method replaces it before building, and
 * AppendSqlDescription depends on that having happened. IfInvoiceExist goes on to filter the
 * fetched rows by invoice year to give a yes or no answer, and the two delete methods pass raw
 * DELETE text to DeleteData.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using RegistrationCommn;
using System.Linq.Expressions;
using System.Data.Odbc;
using System.Data.OleDb;
using System.Windows.Forms;
using System.Linq;
namespace GSTDALC
{
    /// <summary>
    /// Data access for the purchase register. Every public method follows one pattern: it builds
    /// SQL text in the LstQuery dictionary, runs it through Packet, closes the connection, and on an
    /// exception closes the connection in the catch and logs the error. Failures never reach the
    /// caller. A fetch method then returns the DataSet it had (empty if Packet never ran), and a
    /// delete method returns false.
    /// </summary>
    public partial class GST2PurchageRegisterMaster_DALC : BaseDALC
    {
        #region Class Properties

        /// <summary>
        ///  LstQuery dictionary is used to place sql query.
        /// </summary>
        private Dictionary<string, string> LstQuery;

        #endregion

        ///<summary>
        ///GST2PurchageRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass).
        ///</summary>
        ///<param name="obj_GSTApplicatationClass">obj_GSTApplicatationClass is object of GSTApplicatationClass.</param>
        public GST2PurchageRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// This methhod is used to get list of parties
        /// </summary>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list of parties. </returns>
        public DataSet GetDataPartylist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            // LstQuery is a field that each call replaces with a new dictionary. Because of this, two
            // calls on the same instance running at once would share it, so one instance should
            // serve one call at a time.
            LstQuery = new Dictionary<string, string>();
            try
            {
                // The stored procedure depends on the global party-master type at call time: GST
                // maps to GetPartyListForGSTR2Mapping and any other type to
                // GetPartyListForGSTR2CMapping. The text keeps the @para1 and @para2 placeholders
                // as written, and the dictionary carries no values for them, only the statement
                // text.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "GetPartyListForGSTR2Mapping @para1,@para2";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "GetPartyListForGSTR2CMapping @para1,@para2";
                }


                // Packet gets the whole dictionary and its result replaces the empty DataSet.
                // ProcessExit runs only if Packet returned without throwing; otherwise control
                // goes straight to the catch.
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }
        /// <summary>
        /// This methhod is used to delete all records of the purchase register
        /// </summary>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>true if the records were deleted. </returns>
        public bool DeletePurchageRegisterR2(ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts false, and only the value returned by DeleteData can turn it true.
            bool blnDelete = false;
            string strSql = "";
            try
            {
                // The statement has no WHERE clause, so it removes every GSTR2A row for all
                // assessees, premises and years. This text does not touch item, HSN or note rows
                // that refer to those invoices.
                strSql = "delete from GSTR2A";
                blnDelete = DeleteData(strSql, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                // Set again here so that a throw from ProcessExit, after DeleteData has already
                // returned true, still reports false to the caller.
                blnDelete = false;
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return blnDelete;
        }

        /// <summary>
        /// This methhod is used to check if invoice already available then return true. Otherwise false
        /// </summary>
        /// <param name="PartyID">PartyID is id of the party.</param>
        /// <param name="InvId">InvId is id of the invoice being edited.</param>
        /// <param name="InvoiceNo">InvoiceNo is number of the invoice.</param>
        /// <param name="AssesseeId">AssesseeId is id of the assessee.</param>
        /// <param name="PremiseId">PremiseId is id of the premise.</param>
        /// <param name="Fyear">Fyear is the financial year.</param>
        /// <param name="InvYr">InvYr is the year of the invoice.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <param name="ActionInvoiceVocher">ActionInvoiceVocher is the save, edit or delete action.</param>
        /// <returns>bool value true or false. </returns>
        public bool IfInvoiceExist(long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, int InvYr, ref BrasatiaException.BrasatiaException webexception, int ActionInvoiceVocher = 0)
        {
            // Stays false unless a matching row passes the checks below. A throw anywhere in the
            // try leaves it at the value it held at that moment.
            bool blnExist = false;
            DataSet obj_ds = new DataSet();
            // Replaced on every call. The branches below fill only the packet_TAG_SQL key, so no
            // statement from an earlier call carries over into this one.
            LstQuery = new Dictionary<string, string>();
            try
            {
                // A null number becomes the empty string, and each single quote is doubled so the
                // number stays inside one SQL string literal. For example, A'12 becomes A''12
                // before it is put between the quotes.
                string strInvoiceNo = (InvoiceNo ?? "").Replace("'", "''");
                /*In edit mode the invoice being edited is excluded by its id
                 */
                if (ActionInvoiceVocher != Invoice_Voucher_Action_Save)//On Edit Mode
                {
                    // Any ActionInvoiceVocher other than the save constant adds id!=InvId, so the
                    // invoice being edited or deleted is not counted as its own duplicate. The GST
                    // party type reads gstr2purchaseinvoice and every other type reads
                    // gstr2cpurchaseinvoice.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM gstr2purchaseinvoice where InvoiceNo='" + strInvoiceNo + "' and PartyId=" + PartyID + "" +
                            " and OrgAssesseeId =" + AssesseeId + " and FromYear =" + Fyear + " and PremiseId =" + PremiseId + " and id!=" + InvId + "";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM gstr2cpurchaseinvoice where InvoiceNo='" + strInvoiceNo + "' and PartyId=" + PartyID + "" +
                             " and OrgAssesseeId =" + AssesseeId + " and FromYear =" + Fyear + " and PremiseId =" + PremiseId + " and id!=" + InvId + "";

                    }
                }
                else
                {
                    // Save mode has no id to exclude. Any row with the same invoice number, party,
                    // assessee, premise and FromYear matches.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM gstr2purchaseinvoice where InvoiceNo='" + strInvoiceNo + "' and PartyId=" + PartyID + "" +
                            " and OrgAssesseeId =" + AssesseeId + " and FromYear =" + Fyear + " and PremiseId =" + PremiseId + "";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM gstr2cpurchaseinvoice where InvoiceNo='" + strInvoiceNo + "' and PartyId=" + PartyID + "" +
                             " and OrgAssesseeId =" + AssesseeId + " and FromYear =" + Fyear + " and PremiseId =" + PremiseId + "";

                    }
                }
                obj_ds = Packet(LstQuery, ref webexception);
                // Both checks guard the indexing that follows. If Packet returned no table, or a
                // table with no rows, blnExist stays false.
                if (obj_ds.Tables.Count > 0)
                {
                    if (obj_ds.Tables[0].Rows.Count > 0)
                    {
                        // In delete mode any matching row counts, with no year test. For save and
                        // edit, a row counts only if its invoice date falls in InvYr.
                        if (ActionInvoiceVocher != Invoice_Voucher_Action_Delete)
                        {
                            if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                            {
                                // Keeps rows whose InvoiceDate text ends in four digits equal to
                                // InvYr. The first such row sets blnExist and breaks, so the loop
                                // works as an Any test. Example: text ending in 2020 matches when
                                // InvYr is 2020 and does not when InvYr is 2021, so the same
                                // number used in another year is not reported. Text shorter than
                                // four characters makes Substring throw, and a non-numeric ending
                                // makes int.Parse throw. Either one lands in the catch before any
                                // row has set blnExist, so the method returns false.
                                foreach (DataRow dr in
                                from DataRow dr in obj_ds.Tables[0].Rows
                                where int.Parse(dr["InvoiceDate"].ToString().Substring(dr["InvoiceDate"].ToString().Length - 4)) == InvYr
                                select dr)
                                {
                                    blnExist = true;
                                    break;
                                }
                            }
                            else
                            {
                                // Applies the same four-digit year test to the rows read from
                                // gstr2cpurchaseinvoice.
                                foreach (DataRow dr in
                                from DataRow dr in obj_ds.Tables[0].Rows
                                where int.Parse(dr["InvoiceDate"].ToString().Substring(dr["InvoiceDate"].ToString().Length - 4)) == InvYr
                                select dr)
                                {
                                    blnExist = true;
                                    break;
                                }
                            }
                        }
                        else
                        {
                            // In delete mode, one row with the same number in that FromYear, other
                            // than InvId, is enough to return true, whatever year its invoice date
                            // has.
                            blnExist = true;
                        }
                    }
                }
                // Reached only when the query and the year test above completed without throwing.
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return blnExist;
        }


        /// <summary>
        /// This methhod is used to get list of invoices
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoiceList(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Matches OrgAssesseeId but uses PremiseId rather than OrgPremiseId, and takes one
                // exact month of FromYear. A Monthid of 0 matches only rows stored with MonthId 0;
                // it does not mean the whole year.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * from GSTR2A where OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid + "";
                LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * from GSTR2A where OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid + "";
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get invoices and inoviices item data according to id.
        /// </summary>
        /// <param name="AssesseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="PremiseId">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="InvoiceId">InvoiceId is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>DataSet containing data. </returns>

        public DataSet GetInvoiceDataR2(long AssesseeId, long PremiseId, int Fyear, int Monthid, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetInvoiceDataR2PurchaseCustomer(" + InvoiceId + ")";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetInvoiceDataR2PurchaseCustomer(" + InvoiceId + ")";

                }
                // The invoice header row for InvoiceId goes under packet_TAG_SQL. An id that
                // matches no row gives no header row, and the statements below then find no child
                // rows either.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE ID=" + InvoiceId;//get invoices where invoice id
                // The description batch begins here with the item rows. The appends that follow
                // add HSN rows, debit/credit notes, eligible-credit rows and the document
                // procedure in that order, each joined by a semicolon. Any caller that reads the
                // result tables by position depends on this order.
                LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2aitem WHERE invoiceid=" + InvoiceId;
                AppendSqlDescription("SELECT * FROM  gstr2aitems_hsn WHERE invoiceid=" + InvoiceId);
                AppendSqlDescription("SELECT * FROM  dr_cr_note WHERE invoiceid=" + InvoiceId);
                AppendSqlDescription("SELECT * FROM  gstr2a_haveeligitcredit WHERE invoiceid=" + InvoiceId);
                // This statement carries its own trailing semicolon. AppendSqlDescription trims
                // only the text already stored, so the finished batch string ends with ';'.
                AppendSqlDescription("CALL GetInvoice_Video_ImagesList(" + InvoiceId + ");");//get invoices documents
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices for computation
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoiceListForComp(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL getinvoicelistforcomputation(" + AsseseeId + "," + Premiseid + ",'1','0','0');";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL getinvoicelistforcomputation(" + AsseseeId + "," + Premiseid + ",'1','0','0');";

                }
                //To get list of all invoices from GSTR2A table with filters as Asessse Id,Premise ID,
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId <= " + Monthid + " and loginresult =122 and GSTR2A_Type != 108";
                // This description stands for years that match none of the branches below, for
                // example Fyear 2019: type-166 rows with InvoiceId 0 for months up to Monthid. The
                // main statement above covers the same period with loginresult 122 and types other
                // than 108.
                LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId <= " + Monthid + " and gstr2a_type=166 AND InvoiceId=0";

                // Only Fyear 2018 with Monthid 7 or 8 enters here. The description becomes a
                // type-166 query for months up to Monthid, and a type-108 query limited to
                // Gstr1BInputflag of at most 1 is appended. The main statement stays as it was.
                if (Fyear == 2018 && (Monthid > 6 && Monthid < 9))
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId<=" + Monthid + " and  GSTR2A_Type=166 AND InvoiceId=0";
                    AppendSqlDescription("SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId<=" + Monthid + " and  Gstr1BInputflag<=1 and GSTR2A_Type=108 AND InvoiceId=0");
                }
                else if (Fyear > 2019)
                {
                    // From Fyear 2020 on, any Monthid of 1 or more takes strictly earlier months
                    // (MonthId < Monthid) of the same year for both description statements. So
                    // Monthid 1 selects no earlier months of that year.
                    if (Monthid >= 1)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId<" + Monthid + " and loginresult =122 and GSTR2A_Type != 108";
                        AppendSqlDescription("SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId<" + Monthid + " and gstr2a_type=166 AND InvoiceId=0");
                        // Months 1 and 2 also add the previous year's month-12 notes and invoices.
                        // For Fyear 2020 the condition is ToYear >= 2019; for later years it is
                        // ToYear equal to Fyear - 1. Example: Fyear 2021 with Monthid 2 adds
                        // dr_cr_note and gstr2a rows with FromYear 2020 and ToYear 2020.
                        if (Monthid > 0 && Monthid < 3)
                        {
                            if (Fyear == 2020)
                            {
                                AppendSqlDescription("SELECT * FROM  dr_cr_note WHERE assesseeid=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + (Fyear - 1) + " and isinvoicelinked=0 and monthid =12 and ToYear >= " + (Fyear - 1) + "");
                                AppendSqlDescription("SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + (Fyear - 1) + " and loginresult =122 and GSTR2A_Type != 108 and MonthId<=12 and ToYear >= " + (Fyear - 1) + "");
                            }
                            else if (Fyear > 2020)
                            {
                                AppendSqlDescription("SELECT * FROM  dr_cr_note WHERE assesseeid=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + (Fyear - 1) + " and isinvoicelinked=0 and monthid =12 and ToYear = " + (Fyear - 1) + "");
                                AppendSqlDescription("SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + (Fyear - 1) + " and loginresult =122 and GSTR2A_Type != 108 and MonthId<=12 and ToYear = " + (Fyear - 1) + "");
                            }
                        }
                    }
                    else if (Monthid < 4)
                    {
                        // Reached only when Monthid is 0 or negative, because 1 and above took the
                        // branch before. The filter becomes MonthId >= Monthid, which for 0 covers
                        // every month of the year.
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId>=" + Monthid + " and loginresult =122 and GSTR2A_Type != 108";
                        AppendSqlDescription("SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId>=" + Monthid + " and gstr2a_type=166 AND InvoiceId=0");
                    }
                }
                // Always appended last, whichever branch ran: unlinked debit/credit notes for the
                // exact month. Worked count: Fyear 2021 with Monthid 2 gives five description
                // statements (earlier months, type 166, prior-year notes, prior-year invoices,
                // this one). Fyear 2018 with Monthid 7 gives three, and Fyear 2019 gives two.
                AppendSqlDescription("SELECT * FROM  dr_cr_note WHERE assesseeid=" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid + " and isinvoicelinked=0");
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices for composition dealer
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoiceListForCompositionDealer(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetInvoiceListForCompositionDealer(" + AsseseeId + "," + Premiseid + ",'3');";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetInvoiceListForCompositionDealer(" + AsseseeId + "," + Premiseid + ",'3');";
                }
                // The main statement takes months up to Monthid of FromYear, leaving out Itctype
                // 65. The description below covers the same period but leaves out TransactionType
                // 26 instead, so the two result sets can share rows.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId <= " + Monthid + " and Itctype <> 65";
                LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId <= " + Monthid + " and TransactionType<> 26";

                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices for settlement
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetSettledInvoices(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                /*The data should not cross the current period*/
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    // The table follows the party-master type: gstr2a for GST, gstr2acustomer
                    // otherwise. The party filter follows the party level: assessee level adds
                    // none, supplier level keeps the assessee's parties, and any other level keeps
                    // parties of both the assessee and the premise.
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                    {
                        // The period test keeps all earlier years plus the current year up to
                        // Monthid. Example: Fyear 2021 with Monthid 3 keeps 2020 and before, plus
                        // months 1 to 3 of 2021. Monthid 0 makes the 0 = Monthid term true, so all
                        // of 2021 is kept.
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + ")))";
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge=1 and OrgAssesseeId =" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge = 1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + ")))";
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                }
                // Reads only settled rows that have a positive invoice count, over the same period
                // as the invoices. Four columns are exposed under product_* aliases in place of
                // their stored names.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT supissettled as product_flag0,assdecgstp as product_cgstp0,assdeigstp as product_igstp0,assamdif as product_uqc0 FROM  rcmsettlementdata WHERE AssesseeId =" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) AND supissettled = 1 AND invoicecount > 0";
                // The first append after the invoice query: notes over the same period, leaving
                // out Itctype 65.
                AppendSqlDescription("SELECT * FROM  dr_cr_note WHERE AssesseeId =" + AsseseeId + " AND PremiseId =" + Premiseid + " AND (FromYear < " + Fyear + " OR (FromYear = " + Fyear + " AND (MonthId <= " + Monthid + " OR 0 = " + Monthid + "))) AND Itctype <> 65 ");
                // The last statement is the unsettled settlement row for exactly Fyear and
                // Monthid, with no earlier periods. The description batch order is therefore
                // invoices, notes, then current unsettled.
                AppendSqlDescription("SELECT * FROM rcmsettlementdata WHERE AssesseeId =" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid + " AND supissettled = 0");


                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices for settlement for composition dealer
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetSettledInvoices_CompositionDealer(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    // Uses the same choice of table and party-level filter as GetSettledInvoices,
                    // with the same period test.
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + ")))";
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge=1 and OrgAssesseeId =" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2a WHERE isreverseCharge=1 and OrgAssesseeId  =" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + ")))";
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM gstr2acustomer WHERE isreverseCharge=1 and OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                }
                // The main statement is the same settled-row query as GetSettledInvoices. The
                // notes append below leaves out TransactionType 26 instead of Itctype 65, and no
                // unsettled-month query follows, so the description batch holds two statements.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT supissettled as product_flag0,assdecgstp as product_cgstp0,assdeigstp as product_igstp0,assamdif as product_uqc0 FROM rcmsettlementdata WHERE AssesseeId =" + AsseseeId + " and PremiseId=" + Premiseid + " and (FromYear < " + Fyear + " or (FromYear = " + Fyear + " and (MonthId <= " + Monthid + " or 0 = " + Monthid + "))) AND supissettled = 1 AND invoicecount > 0";
                AppendSqlDescription("SELECT * FROM dr_cr_note WHERE AssesseeId =" + AsseseeId + " AND PremiseId =" + Premiseid + " AND (FromYear < " + Fyear + " OR (FromYear = " + Fyear + " AND (MonthId <= " + Monthid + " OR 0 = " + Monthid + "))) AND TransactionType<> 26");

                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to delete data.
        /// </summary>
        /// <param name="Id">Id is id of the invoice.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>true if the data was deleted. </returns>
        public bool DeletePurchageRegisterR2ById(long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnDelete = false;
            string strSql = "";
            try
            {
                // Two DELETE-with-JOIN statements go in one string, separated only by a space:
                // item rows first, then HSN rows, each joined to the gstr2a row with this id. The
                // gstr2a header row is not part of this text and stays in place. An id with no
                // such header joins nothing and removes nothing.
                strSql = "delete gstr2aitem from gstr2aitem INNER JOIN gstr2a ON gstr2aitem.invoiceid=gstr2a.id and gstr2a.id=" + Id + "";
                strSql += " delete  gstr2aitems_hsn from gstr2aitems_hsn INNER JOIN gstr2a ON gstr2aitems_hsn.InvoiceId=gstr2a.id and gstr2a.id=" + Id + " ";

                blnDelete = DeleteData(strSql, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                blnDelete = false;
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return blnDelete;
        }

        /// <summary>
        /// This methhod is used to get current month
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetCurrentMonthData(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // The main statement is cumulative from the start of the year (MonthId <=
                // Monthid), while the description takes the exact month only. With Monthid 4 the
                // first covers months up to 4 and the second only month 4.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId <= " + Monthid + "";
                LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "SELECT * FROM  gstr2a WHERE ID=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and MonthId =" + Monthid + "";
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get report current month
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetCurrentmonthDatatITCReport(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Only the description key is set. Monthid and Fyear are passed to GetITCReportGST
                // as quoted text, and the assessee and premise ids as bare numbers.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetITCReportGST('" + Monthid + "','" + Fyear + "'," + AsseseeId + "," + Premiseid + ");";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "CALL GetITCReportGST('" + Monthid + "','" + Fyear + "'," + AsseseeId + "," + Premiseid + ");";
                }

                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoice.
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoiceListYearly(double AsseseeId, double Premiseid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Takes all months of FromYear for the assessee, matched on OrgPremiseId. Both
                // party-master types read gstr2a here.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + "";
                }
                else
                {
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * FROM  gstr2a WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + "";
                }
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="InvoiceNo">InvoiceNo is number of the invoice.</param>
        /// <param name="PartyMasterId">PartyMasterId is id of the party.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoiceList_API(double AsseseeId, double Premiseid, int Fyear, int Monthid, string InvoiceNo, long PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // A null number becomes empty, and each single quote is doubled before the number
                // is placed between quotes in the filter.
                string strInvoiceNo = (InvoiceNo ?? "").Replace("'", "''");
                // An exact match on month, invoice number and party. Monthid 0 matches only rows
                // stored with month 0, and a number that no row has gives an empty result.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * from GSTR2A where OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid + " and invoiceno='" + strInvoiceNo + "' and partymasterid=" + PartyMasterId + "";
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// This methhod is used to get list of invoices for consolidation and amendment report
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoicelistConsAmmendment(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                string strQry = "";
                // The order of statements differs by edition. Advance gives B2B, then non-B2B,
                // then the B2BA/CDNA amendments, all from gstr2a_view_for_d_cr_note. Other
                // editions give all rows, then B2B, then non-B2B, from gstr2a for GST or
                // gstr2acustomer otherwise. A caller that reads tables by position must match the
                // edition.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and supplytype = 'B2B'";
                        // Monthid 0 or less adds no month filter, so the whole FromYear is
                        // returned. Every statement here also drops rows whose refno is empty.
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and supplytype <> 'B2B'";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and gstr2_type in('B2BA','CDNA')";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        AppendSqlDescription(strQry);

                    }
                    else
                    {
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and supplytype = 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;


                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and supplytype <> 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;

                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " and gstr2_type in('B2BA','CDNA') ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        AppendSqlDescription(strQry);
                    }
                }
                else
                {
                    // Non-Advance editions read the base table instead of the view. The first
                    // statement has no supplytype test, so its rows include those the next two
                    // statements split into B2B and non-B2B.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        strQry = "SELECT * FROM gstr2a WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + "";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";

                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;

                        strQry = "SELECT * FROM gstr2a  WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " AND  supplytype = 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;

                        strQry = "SELECT * FROM gstr2a  WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " AND supplytype <> 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        AppendSqlDescription(strQry);
                    }
                    else
                    {
                        strQry = "SELECT * FROM gstr2acustomer WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + "";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";

                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;

                        strQry = "SELECT * FROM gstr2acustomer  WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " AND  supplytype = 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;

                        strQry = "SELECT * FROM gstr2acustomer  WHERE OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and FromYear =" + Fyear + " AND supplytype <> 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and MonthId =" + Monthid;
                        }
                        strQry = strQry + " AND refno <> '' ";
                        AppendSqlDescription(strQry);
                    }
                }
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }
        /// <summary>
        /// This methhod is used to get list of invoices for consolidation report
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoicelistCons(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                string strQry = "";
                // Unlike GetInvoicelistConsAmmendment, a row matches when either FromYear or
                // ToYear equals Fyear. A record that runs into Fyear from the year before is
                // therefore included.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {

                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and supplytype = 'B2B'";
                        // With Monthid 0 no month filter is added, and every month of the year is
                        // returned. With Monthid 5 only month 5 is returned.
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                        // The description takes rows whose refno is empty, the complement of the
                        // main statement's refno filter. For the GST party type it takes any
                        // supply type; in the other branch it takes only non-B2B rows.
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and refno=''";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;

                    }
                    else
                    {
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and supplytype = 'B2B' ";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and refno='' and supplytype <> 'B2B'";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQry;
                    }
                }
                else
                {
                    // Non-Advance editions fill only packet_TAG_SQL, so the description key stays
                    // unset for this call.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        strQry = "SELECT * FROM gstr2a WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ")";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                    else
                    {
                        strQry = "SELECT * FROM gstr2acustomer WHERE  OrgAssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ")";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        strQry = strQry + " AND refno <> '' ";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                }
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }
        /// <summary>
        /// This methhod is used to get modified invoice
        /// </summary>
        /// <param name="InvoiceId">InvoiceId is id of the invoice.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetDataModifiedInvoice(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();

            LstQuery = new Dictionary<string, string>();
            try
            {
                string strQry = "";
                // Reads one invoice by ID, and only when its refno is non-empty. Advance with a
                // non-GST party type is the one combination without the supplytype = 'B2B' test.
                // An ID that fails these filters yields no rows rather than an error.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE   refno <> '' and supplytype = 'B2B' AND ID=" + InvoiceId;
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                    else
                    {
                        strQry = "SELECT * FROM gstr2a_view_for_d_cr_note WHERE  refno <> '' and ID=" + InvoiceId + "";
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                }
                else
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        strQry = "SELECT * FROM  gstr2a WHERE   refno <> '' and supplytype = 'B2B' AND ID=" + InvoiceId;
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                    else
                    {
                        strQry = "SELECT * FROM  gstr2acustomer WHERE   refno <> '' and supplytype = 'B2B'  AND ID=" + InvoiceId;
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                }

                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }


        /// <summary>
        /// This methhod is used to get list of debit and credit notes of purchase data
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>

        public DataSet GetlistDRCR2Apurchasedata(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                string strQry = "";
                // Only the Advance edition builds a query. For any other edition LstQuery stays empty
                // before Packet is called.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                    {
                        /* This query is used to fetch records from dr_cr_note; a non empty filter
                         * is applied on the invoice line reference
                         */
                        strQry = "SELECT * FROM dr_cr_note WHERE AssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and InvoiceLineRef <> ''";
                        // A Monthid above 0 narrows the result to that month. Monthid 0 keeps
                        // every month in which FromYear or ToYear is Fyear.
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                    else
                    {
                        strQry = "SELECT * FROM dr_cr_note WHERE AssesseeId=" + AsseseeId + " and OrgPremiseId =" + Premiseid + " and (FromYear=" + Fyear + " or ToYear=" + Fyear + ") and InvoiceLineRef <> ''";
                        if (Monthid > 0)
                        {
                            strQry = strQry + " and (MonthId=" + Monthid + " or 0=" + Monthid + ")";
                        }
                        LstQuery[GSTPacketService.packet_TAG_SQL] = strQry;
                    }
                }
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }


        #region "Proper Needed"

        /// <summary>
        /// This methhod is used to get list of invoices for HSN Summary
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="objReturnType">objReturnType is object of GSTUtility.ReturnType.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetDataInvoicesHSNDetails(double AsseseeId, double Premiseid, int Fyear, int Monthid, ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // The description statement begins with HSNLevelMappingwithInvoice. A party filter
                // is appended by level, as in GetSettledInvoices: none for assessee level, the
                // assessee's parties for supplier level, and the assessee's and premise's parties
                // otherwise.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + "";
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                {
                    // For a non-GST party type, only the Advance and Basic editions set the
                    // description. Any other edition leaves that key unset, even though the branch
                    // for the party level was entered.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + "";
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " ";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ") ";
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ") ";
                }
                // The main statement depends on the return type. B2B builds sums per UQC, CDNR
                // reads CDN invoices of one month, and any other return type leaves packet_TAG_SQL
                // unset while the description above stays.
                if (objReturnType == ReturnType.B2B)
                {
                    string strSingleCond = "";
                    // Monthid 0 leaves strSingleCond empty, so the sums cover every month in which
                    // FromYear or ToYear is Fyear.
                    if (Monthid > 0)
                    {
                        strSingleCond = strSingleCond + " and (gstr2a.MonthId=" + Monthid + " or 0=" + Monthid + ")";
                    }
                    // Sums per ProductUQC over B2B and B2BA invoices. TxVal is AssistableValue
                    // minus TuasValue, for example 1000 - 100 = 900. CGST and SGST are counted
                    // only on lines whose IGSTAmt is 0 or less: a line with IGSTAmt 18 and CGSTAmt
                    // 9 adds 18 to tgp and 0 to cgp.
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT gstr2aitems_hsn.ProductUQC as UQC,sum(gstr2aitems_hsn.Quantity)qty,sum(gstr2aitems_hsn.AssistableValue - gstr2aitems_hsn.TuasValue)TxVal,sum(gstr2aitems_hsn.IGSTAmt)tgp,sum((case when IGSTAmt>0 then 0 else  gstr2aitems_hsn.CGSTAmt end)) cgp,sum((case when IGSTAmt>0 then 0 else gstr2aitems_hsn.SGSTAmt end)) sgp,sum(gstr2aitems_hsn.CessAmt) csp from gstr2aitems_hsn ,gstr2a where gstr2aitems_hsn.invoiceid=gstr2a.Id and gstr2a.OrgAssesseeId=" + AsseseeId + " and gstr2a.OrgPremiseid=" + Premiseid + " and (gstr2a.Fromyear=" + Fyear + " or gstr2a.Toyear=" + Fyear + ")" + strSingleCond + " and gstr2a.gstr2_type in('B2B','B2BA') group by gstr2aitems_hsn.ProductUQC;";
                    // Appended after the HSN-level statement: plain B2B invoices that are not
                    // reverse charge, for lines whose iscessApplicable is not 1. CGST and SGST are
                    // summed here without the IGST test.
                    AppendSqlDescription("SELECT gstr2aitems_hsn.ProductUQC as UQC,sum(gstr2aitems_hsn.Quantity)qty,sum(gstr2aitems_hsn.AssistableValue - gstr2aitems_hsn.TuasValue)TxVal,sum(gstr2aitems_hsn.IGSTAmt)tgp,sum(gstr2aitems_hsn.CGSTAmt) cgp,sum(gstr2aitems_hsn.SGSTAmt) sgp,sum(gstr2aitems_hsn.CessAmt) csp from gstr2aitems_hsn ,gstr2a where gstr2aitems_hsn.invoiceid=gstr2a.Id and gstr2a.OrgAssesseeId=" + AsseseeId + " and gstr2a.OrgPremiseid=" + Premiseid + " and (gstr2a.Fromyear=" + Fyear + " or gstr2a.Toyear=" + Fyear + ")" + strSingleCond + " and gstr2a.gstr2_type in('B2B') and gstr2a.`isreverseCharge`!=1 and gstr2aitems_hsn.iscessApplicable!=1 group by gstr2aitems_hsn.ProductUQC;");
                    // The same filter for lines with iscessApplicable equal to 1, where cess is
                    // returned twice, as csp and as cessamt. The description batch order is HSN
                    // mapping, non-cess lines, then cess lines.
                    AppendSqlDescription("SELECT gstr2aitems_hsn.ProductUQC as UQC,sum(gstr2aitems_hsn.Quantity)qty,sum(gstr2aitems_hsn.AssistableValue - gstr2aitems_hsn.TuasValue)TxVal,sum(gstr2aitems_hsn.IGSTAmt)tgp,sum(gstr2aitems_hsn.CGSTAmt) cgp,sum(gstr2aitems_hsn.SGSTAmt) sgp,sum(gstr2aitems_hsn.CessAmt) csp,sum(gstr2aitems_hsn.CessAmt) cessamt from gstr2aitems_hsn ,gstr2a where gstr2aitems_hsn.invoiceid=gstr2a.Id and gstr2a.OrgAssesseeId=" + AsseseeId + " and gstr2a.OrgPremiseid=" + Premiseid + " and (gstr2a.Fromyear=" + Fyear + " or gstr2a.Toyear=" + Fyear + ")" + strSingleCond + " and gstr2a.gstr2_type in('B2B') and gstr2a.`isreverseCharge`!=1 and gstr2aitems_hsn.iscessApplicable=1 group by gstr2aitems_hsn.ProductUQC;");
                }
                else if (objReturnType == ReturnType.CDNR)
                {
                    // CDNR reads whole CDN invoice rows for exactly Fyear and Monthid, with no
                    // ToYear match. Monthid 0 matches only rows stored with month 0.
                    LstQuery[GSTPacketService.packet_TAG_SQL] = "select * from gstr2a where OrgAssesseeId=" + AsseseeId + " and OrgPremiseid=" + Premiseid + " and gstr2_type='CDN' and Fromyear=" + Fyear + " and Monthid=" + Monthid;
                }
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        #endregion

        #region For transafer GSTR2


        /// <summary>
        /// This methhod is used to get list of invoices for transfer
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="Monthid">Monthid is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetInvoicelistForTransfer(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // The description starts from the same HSN-level statement and party-level filter
                // as GetDataInvoicesHSNDetails, including the case where a non-GST type with
                // another edition leaves it unset.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + "";
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = " " + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.ASSESSEE_LEVEL)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + "";
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " ";
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyMasterLevel.SUPPLIER_LEVEL)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ")";
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                    {
                        LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + ") ";
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Advance)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ")";
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationVer.Basic)
                {
                    LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = "" + HSNLevelMappingwithInvoice + " and PartyMasterId in(select id from partymaster where assesseeId=" + AsseseeId + " and premiseId=" + Premiseid + ") ";
                }
                // Gives one row per invoice, grouped by gstr2aitems_hsn.invoiceid through the
                // inner join, so an invoice without HSN rows is left out. Invoices with ActionFlag
                // 0, isdollarinv other than 0, or gstr equal to GSTR2c are skipped. Many columns
                // are constants (igstp 0, refno empty, supplytype 'B2B'), and id comes from
                // gst2atrn, so the row shape stays fixed.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT gstr2a.partyName,gstr2a.poscode,gstr2a.partystateType,gstr2a.invoiceNo,gstr2a.invoiceDate,sum(gstr2a.invproducttax) invproducttax,sum(gstr2a.invassesablevalue) invassesablevalue,0 igstp,sum(gstr2a.invcgstprate) invcgstprate,sum(gstr2a.invintrastateprate) invintrastateprate,0 cessp,'' refno,gstr2a.versionno,'0' isreverseCharge,'0' isexportsez,gst2atrn as id,gstr2a.gstr,gstr2a.gstr2_type as gstr2_Type,0 cessnonadvapp ,'B2B' supplytype, '' sezstatus,'0' isot,'' gstinno,'' gsecomsupplierphoneno ,'' GSTECommerceSupplierName,'' entponetimeunqnumber,gstr2a.ActionFlag from gstr2a inner join gstr2aitems_hsn on gstr2a.Id=gstr2aitems_hsn.InvoiceId where gstr2a.OrgAssesseeId=" + AsseseeId + " and gstr2a.OrgPremiseId =" + Premiseid + " and gstr2a.FromYear =" + Fyear + " and gstr2a.MonthId =" + Monthid + " and gstr2a.ActionFlag<>0 and gstr2a.isdollarinv=0 and gstr2a.gstr<>'GSTR2c' GROUP BY gstr2aitems_hsn.invoiceid;";
                // Appended after the HSN statement: item rows from gstr2aitem_api for the exact
                // month with a non-zero actionflag. invoiceid is fixed to '0' and supplytype to an
                // empty string in every row.
                AppendSqlDescription("select invoice_items_hsn_id id,assesseeId,premiseid,partymasterid,gstr2_type_id,gstr2_type,gstr2_id,gstr2a_type,'0' invoiceid,ActionFlag,fromyear,Monthid,'0' productflag,ProductId"
                                                                 + ",productName,ProductUQC,productqty,producttotalvalue,productintraStateTaxable,productintraStateTaxRate,productinterStateTaxable,"
                                                                 + "productinterStateTaxRate,productintrastatetaxamt,productinterstatetaxamt,productcessrateadvalamt,productcessrateperunitamt,productcompcesslevy,'0' productcellsrateothrthantobaccoamt,APIInvoiceLineId,"
                                                                 + "productBasicBillName,productBasicGSTCategory,productBasicHSNSACDesc,productBasicActivityType,productHSN,productBasicHSNCode,productHsLineRef,productactivity,"
                                                                 + "props,productgoodtype,productgstcatname,productgstcode,producthsname,producthsncode,producthslnref,productnbmcat,cessnonadvvalue,productcessnonadvamt,cessnonadvanceleviedate,actualtuasvalue,"
                                                                 + "IsCessApplicable,settleflag,'' as supplytype,cessqty,producttariffhsncode from  gstr2aitem_api  where assesseeId =" + AsseseeId + " and actionflag<>0 and premiseId=" + Premiseid + "  and FromYear=" + Fyear + " and MonthId=" + Monthid);
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }
        #endregion

        /// <summary>
        /// This methhod is used to get list of invoices of a year for checking
        /// </summary>
        /// <param name="AsseseeId">AssesseeId is object of GSTEntity.</param>
        /// <param name="Premiseid">PremiseId is object of GSTEntity.</param>
        /// <param name="Fyear">Fyear is object of GSTEntity.</param>
        /// <param name="webexception">webexception is object of BrasatiaException.</param>
        /// <returns>Dataset containing list invoices. </returns>
        public DataSet GetCheckInvoiceList(double AsseseeId, double Premiseid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet obj_ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Takes every month of FromYear. Unlike GetInvoiceListYearly, it filters on
                // PremiseId rather than OrgPremiseId.
                LstQuery[GSTPacketService.packet_TAG_SQL] = "SELECT * from GSTR2A where OrgAssesseeId=" + AsseseeId + " and PremiseId=" + Premiseid + "  and FromYear=" + Fyear;
                obj_ds = Packet(LstQuery, ref webexception);
                ProcessExit();//close connection
            }
            catch (Exception ex)
            {
                ProcessExitinCatch();//close connection
                ErrorLogger.ExceptionHandler(BrasatiaError, ExceptionUtility.ExceptionMessage(ex));
            }
            return obj_ds;
        }

        /// <summary>
        /// Adds a statement to the description batch in LstQuery, keeping any statements already there.
        /// </summary>
        /// <param name="strQuery">strQuery is the statement to add.</param>
        private void AppendSqlDescription(string strQuery)
        {
            string strExisting;
            // Only a value that is present and non-empty gets joined. A missing key or empty text
            // makes strQuery the whole batch, so the first append works like an assignment.
            if (LstQuery.TryGetValue(GSTPacketService.packet_TAG_SQLDESCRIPTION, out strExisting) && !string.IsNullOrEmpty(strExisting))
            {
                // Trailing whitespace is removed, then every trailing semicolon, and then exactly
                // one ';' is added. So 'SELECT a; ' plus 'SELECT b' becomes 'SELECT a;SELECT b'.
                // Whitespace that came before the trimmed semicolons is kept, so 'SELECT a ;'
                // becomes 'SELECT a ;SELECT b'.
                strQuery = strExisting.TrimEnd().TrimEnd(';') + ";" + strQuery;
            }
            // Must run after the calling method has assigned its new Dictionary. If LstQuery were
            // still null, TryGetValue above would throw NullReferenceException.
            LstQuery[GSTPacketService.packet_TAG_SQLDESCRIPTION] = strQuery;
        }

    }
}
