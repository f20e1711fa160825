/*
 * Builds stored procedure calls and SQL text for sale register and invoice queries. It stores them
 * in a dictionary keyed by DatabaseTags entries and passes that dictionary to DAL.ExecuteStatment,
 * which returns one DataSet per call. Most methods choose a procedure variant from the static
 * ApplicationRegistration_DALC settings (party master type, party level, taxation mode, data
 * type), so the same call runs different queries depending on how the application is registered.
 * Each method rebuilds the shared command dictionary, writes an info trace on success, and on an
 * exception writes an error trace and logs the message instead of rethrowing. The caller then gets
 * an empty DataSet or false.
 */
#region Reference

using System;
using System.Data;
using GSTUtility;
using System.Collections.Generic;

#endregion Reference

namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Command set for the current call: each key is a DatabaseTags tag and each value is SQL
        /// text or a procedure name. Every method that uses the field assigns a new dictionary
        /// first, so no keys carry over from an earlier call and Dictionary.Add never meets a
        /// leftover duplicate.
        /// </summary>
        private Dictionary<string, string> m_dictCommandColl;

        /// <summary>
        /// Keeps no state of its own beyond the field. The application object goes to BaseDALC,
        /// which supplies DAL, WebtelError and the trace and log helpers used below.
        /// </summary>
        public SaleRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Sends one command under Tag_Command: a bare procedure name with no arguments, chosen by
        /// GlobalPartyMasterType. NORMAL uses the _StockReport procedure and every other type uses
        /// the _StockReportExport one.
        /// </summary>
        public DataSet GetDataPartylist(ref WebtelException.WebtelException webexception)
        {
            // Preset to an empty DataSet so that a caught exception still returns a non-null
            // result with no tables.
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.NORMAL)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command, "SP_SaleRegister_DALC_GetDataPartylist_StockReport");
                }
                else
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command, "SP_SaleRegister_DALC_GetDataPartylist_StockReportExport");
                }

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                // Failures are logged, not rethrown, and the empty DataSet created at the start is
                // returned.
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Returns the bool from the base-class DeleteChildParentTable for a fixed procedure name.
        /// No argument from the caller reaches the procedure, so the procedure alone decides which
        /// rows it removes. Any exception turns the result into false.
        /// </summary>
        public bool DeleteSaleRegister(ref WebtelException.WebtelException webexception)
        {
            bool Result = false;
            string strCommand = "";
            try
            {
                strCommand = "SP_SaleRegister_DALC_DeleteSaleRegister";
                Result = DeleteChildParentTable(strCommand, ref webexception);

                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                Result = false;
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }

            return Result;
        }

        public DataSet GetDALC_GetInvoiceB2BZeroRated(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            var result = new DataSet();
            try
            {
                m_dictCommandColl = new Dictionary<string, string>();

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.NORMAL)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command2, "EXEC SP_SaleRegister_DALC_GetInvoiceB2BZeroRated_StockReport @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ", @P_MONTH = " + Monthid + ", @P_FINYEAR = " + Fyear + "");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command3, "EXEC SP_SaleRegister_DALC_GetInvoiceB2BZeroRated_StockReportImport @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ", @P_MONTH = " + Monthid + ", @P_FINYEAR = " + Fyear + "");
                }
                else
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command2, "EXEC SP_SaleRegister_DALC_GetInvoiceB2BZeroRated_StockReportExport @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ", @P_MONTH = " + Monthid + ", @P_FINYEAR = " + Fyear + "");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command3, "EXEC SP_SaleRegister_DALC_GetInvoiceB2BZeroRated @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ", @P_MONTH = " + Monthid + ", @P_FINYEAR = " + Fyear + "");
                }

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Fills four tags. Only Tag_Command1 depends on GlobalPartyMasterType. The additional
        /// report, stock item and additional charges procedures under Tag_Command2 to Tag_Command4
        /// are queued in every mode.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.NORMAL)
                {
                    // Here the id is quoted and there is no EXEC prefix. InvoiceId 77 gives
                    // "SP_SaleRegister_DALC_GetInvoiceData_StockReport '77'", while the three
                    // later commands pass 77 unquoted after EXEC.
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SP_SaleRegister_DALC_GetInvoiceData_StockReport '" + InvoiceId + "'");
                }
                else
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SP_SaleRegister_DALC_GetInvoiceData_StockReportExport '" + InvoiceId + "'");
                }

                m_dictCommandColl.Add(DatabaseTags.Tag_Command2, "EXEC SP_SaleRegister_DALC_GetInvoiceData_AdditionalReport " + InvoiceId + "");

                m_dictCommandColl.Add(DatabaseTags.Tag_Command3, "EXEC SP_SaleRegister_DALC_GetInvoiceData_StockItem " + InvoiceId + "");

                m_dictCommandColl.Add(DatabaseTags.Tag_Command4, "EXEC SP_SaleRegister_DALC_GetInvoiceData_AddtionalCHARGES " + InvoiceId + "");

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Sends no command text, only WHERE fragments under the Tag_Conditional tags, each
        /// starting with the invoice id filter; how they are used is left to ExecuteStatment.
        /// Tag_Conditional1, with F020128 = 1, is added for B2B, B2CL and B2CS. Tag_Conditional is
        /// added for B2B, B2CL and CDNR, and Tag_Conditional2 for B2CL, B2CS, EXPWP and EXPWOP. Any
        /// other section adds nothing, and the empty dictionary is still executed.
        /// </summary>
        public DataSet GetInvoiceDataByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref WebtelException.WebtelException webexception)
        {
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {
                if (objComputaionSubGSTR == ComputaionSubGSTR.B2B)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020106 IN (50,51) AND F0101.F010117 NOT IN (2643,2641)");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.B2CL)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional2, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020106 IN (54,58)");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional, "WHERE F0201.F020101 = " + InvoiceId + " AND F0101.F010117 NOT IN (2641)");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.B2CS)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional2, "WHERE F0201.F020101 = " + InvoiceId + " AND F0101.F010117 NOT IN (2641) AND F0201.F020106 IN (50,54,58)");
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWP)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional2, "WHERE F0201.F020101 = " + InvoiceId + " AND F0101.F010117 NOT IN (2645) AND F0201.F020106 IN (60,54)");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWOP)
                {
                    // EXPWOP is the one branch that requires F010117 to equal a value instead of
                    // excluding a list.
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional2, "WHERE F0201.F020101 = " + InvoiceId + " AND F0101.F010117 = 2646 AND F0201.F020106 IN (52,53)");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.CDNR)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional, "WHERE F0201.F020101 = " + InvoiceId + " AND F0101.F010117 NOT IN (2643,2641) AND F0201.F020106 IN (51)");
                }

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Adds the same Tag_Conditional1 fragment, the invoice id plus F020128 = 1, for B2B, B2CL,
        /// EXPWP and EXPWOP. B2CS, CDNR and any other section leave the dictionary empty before it
        /// is executed.
        /// </summary>
        public DataSet GetAmendmentFlagByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref WebtelException.WebtelException webexception)
        {
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {
                if (objComputaionSubGSTR == ComputaionSubGSTR.B2B)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.B2CL)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWP)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWOP)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "WHERE F0201.F020101 = " + InvoiceId + " AND F0201.F020128 = 1");
                }

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Covers the same four sections as GetAmendmentFlagByID. Here the fragment starts with AND
        /// instead of WHERE and filters by assessee id and premise id rather than one invoice, so
        /// it can match many invoices.
        /// </summary>
        public DataSet GetAmendmentFlagMultiple(long AssesseeId, long PremiseId, ComputaionSubGSTR objComputaionSubGSTR, ref WebtelException.WebtelException webexception)
        {
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {
                if (objComputaionSubGSTR == ComputaionSubGSTR.B2B)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "AND F0201.F020105 = " + AssesseeId + " AND F0201.F020107 = " + PremiseId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.B2CL)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "AND F0201.F020105 = " + AssesseeId + " AND F0201.F020107 = " + PremiseId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWP)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "AND F0201.F020105 = " + AssesseeId + " AND F0201.F020107 = " + PremiseId + " AND F0201.F020128 = 1");
                }
                else if (objComputaionSubGSTR == ComputaionSubGSTR.EXPWOP)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Conditional1, "AND F0201.F020105 = " + AssesseeId + " AND F0201.F020107 = " + PremiseId + " AND F0201.F020128 = 1");
                }

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }


        /// <summary>
        /// This function Check the invoice number in table.
        /// </summary>
        public bool IfInvoiceExist(long AssesseeId, long PremiseId, int Fyear, long Id, string InvoiceNo, int InvYear, ref WebtelException.WebtelException webexception)
        {
            // Stays false unless a returned row's derived financial year equals InvYear. A caught
            // exception also leaves it false.
            bool Ifinvoice = false;
            DataSet dsIFinvoice = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {
                // Null becomes an empty string, and each single quote is doubled so the text stays
                // one quoted literal; for example A'1 becomes A''1. The numeric arguments are
                // wrapped in quotes as well.
                string safeInvoiceNo = (InvoiceNo ?? string.Empty).Replace("'", "''");

                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.NORMAL)
                {

                    // Only the NORMAL domestic variant receives Fyear as a fifth argument. The
                    // import and export variants get four arguments, so for them any year check
                    // happens only in the loop below.
                    if (ApplicationRegistration_DALC.ApplicationMode == ERPTaxationMode.DOMESTIC)
                    {
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command, "EXEC SP_SaleRegister_DALC_IfInvoiceExist_StockReport '" + safeInvoiceNo + "' ,'" + Id + "','" + AssesseeId + "','" + PremiseId + "','" + Fyear + "' ");
                    }
                    else
                    {
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command, "EXEC SP_SaleRegister_DALC_IfInvoiceExist_StockReportImport '" + safeInvoiceNo + "' ,'" + Id + "','" + AssesseeId + "','" + PremiseId + "'  ");
                    }

                }
                else
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command, "EXEC SP_SaleRegister_DALC_IfInvoiceExist_StockReportExport '" + safeInvoiceNo + "' ,'" + Id + "','" + AssesseeId + "','" + PremiseId + "'  ");
                }

                dsIFinvoice = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                // With no tables or no rows the loop is skipped and the method returns false.
                if (dsIFinvoice.Tables.Count > 0)
                {
                    // The table is looked up by the same tag that keyed the command, Tag_Command.
                    if (dsIFinvoice.Tables[DatabaseTags.Tag_Command].Rows.Count > 0)
                    {
                        foreach (DataRow dr in dsIFinvoice.Tables[DatabaseTags.Tag_Command].Rows)
                        {
                            // A positive FY_NO is used as is, while zero or a negative value has
                            // InvoiceValidationConstant.MinCount subtracted before the comparison.
                            // The first matching row stops the loop: rows with FY_NO 2022 and 2023
                            // and an InvYear of 2023 match on the second row and return true.
                            int FinId = (DataSetManager.ConvertDBtoInt(dr[DatabaseTags.FY_NO]) > 0) ? DataSetManager.ConvertDBtoInt(dr[DatabaseTags.FY_NO]) : (DataSetManager.ConvertDBtoInt(dr[DatabaseTags.FY_NO]) - InvoiceValidationConstant.MinCount);
                            if (FinId == InvYear)
                            {
                                Ifinvoice = true;
                                break;
                            }
                        }
                    }
                }
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return Ifinvoice;
        }

        /// <summary>
        /// Select customer invoice list for manual invoice
        /// </summary>
        public DataSet GetInvoicelist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            // For NORMAL the party level decides: DISTRIBUTOR uses a stored query constant, DEALER
            // filters F0201 by assessee only, and any other level filters by assessee and premise.
            // For other master types the level is checked first and then the data type. B2B and
            // B2C produce identical text for dealers and for the remaining levels. For a
            // non-NORMAL type whose data type is neither B2B nor B2C, Tag_Command1 is never added.
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();


            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.NORMAL)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelMode.DISTRIBUTOR)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, InvoiceTransactionConstant.SQL_Select_Portal_GetInvoicelist_StockReport_Group);
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelMode.DEALER)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020105 = " + AsseseeId + " ");
                    else
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020105 = " + AsseseeId + " AND F020107 =  " + Premiseid + " ");
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelMode.DISTRIBUTOR)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2B)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, InvoiceTransactionConstant.SQL_Select_Portal_GetInvoicelist_StockReport_GroupExport);
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2C)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, InvoiceTransactionConstant.SQL_Select_Portal_GetInvoicelist_B2C_StockReport_Group);
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelMode.DEALER)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2B)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020106 NOT IN (53) AND F020105 = " + AsseseeId + " ");
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2C)
                        m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020106 NOT IN (53) AND F020105 = " + AsseseeId + " ");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2B)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020106 NOT IN (53) AND F020105 = " + AsseseeId + " AND F020107 =  " + Premiseid + " ");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataTypeMode.B2C)
                {
                    m_dictCommandColl.Add(DatabaseTags.Tag_Command1, "SELECT * FROM F0201 WHERE F020106 NOT IN (53) AND F020105 = " + AsseseeId + " AND F020107 =  " + Premiseid + " ");
                }

                // Queued in every mode. Unlike GetDALC_GetInvoiceB2BZeroRated, the year and month
                // are quoted here. The double ids are joined in their default string form, so 10
                // becomes "10".
                m_dictCommandColl.Add(DatabaseTags.Tag_Command2, "EXEC SP_SaleRegister_DALC_GetInvoicelist_Dealer_StockReportImport @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ",@P_FINYEAR = '" + Fyear + "', @P_MONTH = '" + Monthid + "'");
                m_dictCommandColl.Add(DatabaseTags.Tag_Command3, "EXEC SP_SaleRegister_DALC_GetInvoicelist_excDis_StockReportImport @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ",@P_FINYEAR = '" + Fyear + "', @P_MONTH = '" + Monthid + "'");

                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

        /// <summary>
        /// Select customer invoice list for manual invoice
        /// </summary>
        public DataSet GetInvoicelistByInvoiceNo(double AsseseeId, double Premiseid, int Fyear, int Monthid, string InvoiceNo, ref WebtelException.WebtelException webexception)
        {
            // Sends a single command under Tag_Command2 with no mode checks. The invoice number
            // gets the same null handling and quote doubling as in IfInvoiceExist.
            var result = new DataSet();
            m_dictCommandColl = new Dictionary<string, string>();
            try
            {
                string safeInvoiceNo = (InvoiceNo ?? string.Empty).Replace("'", "''");
                m_dictCommandColl.Add(DatabaseTags.Tag_Command2, "EXEC SP_SaleRegister_DALC_GetInvoicelistByInvoiceNo @P_ASSESSEEID = " + AsseseeId + ", @P_PREMISEID = " + Premiseid + ",@P_FINYEAR = '" + Fyear + "',@P_MONTH = '" + Monthid + "' ,@P_INVOICENO = '" + safeInvoiceNo + "'");
                result = DAL.ExecuteStatment(m_dictCommandColl, ref webexception);
                WriteTrace(WebtelError, TraceTypes.InfoMsg.GetDescription());
            }
            catch (Exception exp)
            {
                WriteTrace(WebtelError, TraceTypes.ErrMsg.GetDescription());
                WriteToErrorLog(WebtelError, exp.Message);
            }
            return result;
        }

    }
}
