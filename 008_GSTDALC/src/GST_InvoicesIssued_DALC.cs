/*
 * Reads and deletes issued-invoice data filtered by assessee, premise, year and month or a list of
 * months, through the base data-access class. Each read method takes a dictionary from
 * GetModeParameterTable and writes one or more entries. Each entry's value is either a table name
 * with appended conditions or a stored-procedure name with an appended parameter list. The method
 * passes the dictionary to RetrieveData and returns the DataSet. IsSavedQtrly reduces the same
 * kind of retrieval to whether any row came back, and DeleteInvoicesIssued passes an id condition
 * to DeleteTableDataPS. Every method catches exceptions, logs them through BrasatiaError and
 * returns the empty DataSet or false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BrasatiaException;
using GSTUTILITY;
using Ionic.Zip;
using Ionic.Zlib;
using Oracle.ManagedDataAccess.Client;
using System.Data;
using MySql.Data.MySqlClient;
using RegistrationCommn;
using System.Windows.Forms;
using GSTDALC;

namespace GSTDALC
{
    public partial class GST_InvoicesIssued_DALC : BaseDALC
    {

        /// <summary>
        /// Parameter dictionaries reused across calls; each read method reassigns the one it uses
        /// from GetModeParameterTable before filling it, and dic1 is used only by the by-id query.
        /// </summary>
        Dictionary<string, string> dic;
        Dictionary<string, string> dic1;

        public GST_InvoicesIssued_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
        : base(obj_GSTApplicatationClass)
        {

        }
        #region GetDataAll

        public DataSet GetDataGST_InvoicesIssuedList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // With no condition appended, the whole GST_INVOICESISSUED_TN table is requested.
                dic[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN;
                dsData = this.RetrieveData(dic, ref webexception);
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
            }
            catch (Exception exception)
            {
                // If RetrieveData throws, dsData still holds the empty DataSet from the start of
                // the method, and that is what the caller receives.
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;
        }

        #endregion


        #region GetDataById

        public DataSet GetDataGST_InvoicesIssuedById(Double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic1 = GetModeParameterTable();
            try
            {
                // For prmId 15 the value is the table constant, then TABLE_PKCOND_PARM, then "15".
                dic1[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN + DALConstants.TABLE_PKCOND_PARM + prmId;
                dsData = this.RetrieveData(dic1, ref webexception);
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;
        }

        #endregion

        #region GetDataFoeInvoicePrint

        public DataSet GetDataFoeInvoicePrint(Double assesseeId, Double premiseId, Double fyear, Double MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // The table entry filters on four parameter-name/value pairs joined by
                // TABLE_REALTIONALOP; for assesseeId 7 and premiseId 2 it starts with the table
                // constant, TABLE_PKCOND_PARM, the AssesseeId name and 7, then TABLE_REALTIONALOP,
                // the PremiseId name and 2.
                dic[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN + DALConstants.TABLE_PKCOND_PARM + MSSQLConstants.SPparameterName.AssesseeId + assesseeId + DALConstants.TABLE_REALTIONALOP
                + MSSQLConstants.SPparameterName.PremiseId + premiseId + DALConstants.TABLE_REALTIONALOP + MSSQLConstants.SPparameterName.fyear + fyear + DALConstants.TABLE_REALTIONALOP + MSSQLConstants.SPparameterName.MonthId + MonthId;
                // Delete data which one is not saved.
                dic[GSTConstants.INVOICEPRINT_DEL_TBL] = MSSQLConstants.TransactionTables.GST_INVOICESISSUED_FORPRINT_DEL_SP + MSSQLConstants.SPparameterName.MonthId + MonthId +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.fyear + fyear +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.AssesseeId + assesseeId +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.PremiseId + premiseId + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.UserId;

                // The print procedure gets the same month, year, assessee and premise values as
                // the delete entry above, each parameter name followed by its value and the pairs
                // joined by PARAMETERSEP.
                dic[GSTConstants.INVOICEPRINT_TBL] = MSSQLConstants.TransactionTables.GST_INVOICESISSUED_FORPRINT_SP + MSSQLConstants.SPparameterName.MonthId + MonthId +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.fyear + fyear +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.AssesseeId + assesseeId +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.PremiseId + premiseId;
                // A single RetrieveData call receives the table entry, the delete entry and the
                // print entry together in one dictionary.
                dsData = this.RetrieveData(dic, ref webexception);
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;
        }
        #endregion

        #region GetDataByAssesseeIDPremiseIDFYear

        public DataSet GetDataGST_InvoicesIssuedByAssesseeIDPremiseIDFYear(Double assesseeId, Double premiseId, Double fyear, Double MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // Unlike the print query, this condition pairs column constants with EQUAL_SING;
                // for assesseeId 7 it reads FLDNM_ASSESSEEID, EQUAL_SING, 7, and each pair is
                // joined by TABLE_REALTIONALOP.
                dic[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN + DALConstants.TABLE_PKCOND_PARM + GSTConstants.FLDNM_ASSESSEEID + DALConstants.EQUAL_SING +
                    assesseeId + DALConstants.TABLE_REALTIONALOP + GSTConstants.PREMISEID_FLD + DALConstants.EQUAL_SING + premiseId + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.FYEAR_FLD + DALConstants.EQUAL_SING + fyear + DALConstants.TABLE_REALTIONALOP + GSTConstants.MONTHID_FLD + DALConstants.EQUAL_SING + MonthId;
                dsData = this.RetrieveData(dic, ref webexception);
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;
        }
        #endregion

        #region DeleteInvoicesIssued

        /// <summary>
        /// Returns whatever DeleteTableDataPS reports for the condition GST_INVOICESISSUED_ID_COND,
        /// EQUAL_SING and the id; status stays false when the call throws.
        /// </summary>
        public bool DeleteInvoicesIssued(Double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            String Delcondn = "";
            try
            {
                Delcondn = GSTConstants.GST_INVOICESISSUED_ID_COND + DALConstants.EQUAL_SING + Id;
                status = this.DeleteTableDataPS(Delcondn, ref webexception);
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
            }
            catch (Exception exception)
            {
                status = false;
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return status;
        }
        #endregion

        #region GetDataQtrly

        public DataSet GetDataQtrly(Int64 assesseeId, Int64 premiseId, Int32 fyear, String MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // MonthId holds a list of months; every character other than digits, commas and
                // spaces is dropped and null becomes empty, so "4, 5, 6" passes unchanged while
                // "4;5" becomes "45".
                String qtrMonths = new String((MonthId ?? String.Empty).Where(ch => (ch >= '0' && ch <= '9') || ch == ',' || ch == ' ').ToArray());
                // The filtered month list goes between DB_OPR_BRCE_OPEN and DB_OPR_BRCE_CLOSED
                // after QRTR_FLD and TABLEINSCOND, following the assessee, premise and year
                // conditions.
                dic[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN + DALConstants.TABLE_PKCOND_PARM + GSTConstants.FLDNM_ASSESSEEID + DALConstants.EQUAL_SING +
                    assesseeId + DALConstants.TABLE_REALTIONALOP + GSTConstants.PREMISEID_FLD + DALConstants.EQUAL_SING + premiseId + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.FYEAR_FLD + DALConstants.EQUAL_SING + fyear + DALConstants.TABLE_REALTIONALOP + GSTConstants.QRTR_FLD + DALConstants.TABLEINSCOND + DALConstants.DB_OPR_BRCE_OPEN + qtrMonths + DALConstants.DB_OPR_BRCE_CLOSED;
                dsData = this.RetrieveData(dic, ref webexception);
                // No success line is logged here; when the last log entry already equals the
                // failure message, that message is written again.
                if (BrasatiaError.LastLogMessage == GSTConstants.FUN_ERR + ApplicationMsg.msgFailed)
                {
                    BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                }
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;
        }

        #endregion

        #region IsSavedQtrly

        /// <summary>
        /// Reports whether any grouped row matches the assessee, premise, year and MonthId. It
        /// returns false on a failure log entry, a null result, a missing result table, zero rows
        /// or an exception.
        /// </summary>
        public Boolean IsSavedQtrly(Int64 assesseeId, Int64 premiseId, Int32 fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            Boolean status = false;
            DataSet tmps = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // MonthId is compared against QRTDTSVDRNOT_FLD, and the entry is stored under
                // DALConstants.TABLE_NAME_PARM, the same key used below to read the result table
                // back.
                dic[DALConstants.TABLE_NAME_PARM] = GSTConstants.GST_INVOICESISSUED_TN + DALConstants.TABLE_INSCOND + GSTConstants.MONTHID_FLD +
                    DALConstants.EQUAL_SING + GSTConstants.QRTSVDORNOT_FLD + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.FLDNM_ASSESSEEID + DALConstants.EQUAL_SING + assesseeId + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.PREMISEID_FLD + DALConstants.EQUAL_SING + premiseId + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.FYEAR_FLD + DALConstants.EQUAL_SING + fyear + DALConstants.TABLE_REALTIONALOP
                    + GSTConstants.QRTDTSVDRNOT_FLD + DALConstants.EQUAL_SING + MonthId + DALConstants.TABLE_REALTIONALOP + "m." + GSTConstants.GROUPONCOND + "m." + GSTConstants.GROUPONCOND;
                // The success line is written before retrieval, so the failure branch below is
                // taken only when a later entry carries the failure text.
                BrasatiaError.WriteToLog(GSTConstants.FUN_STRT + ApplicationMsg.msgSuccess);
                tmps = this.RetrieveData(dic, ref webexception);

                if (BrasatiaError.LastLogMessage == GSTConstants.FUN_ERR + ApplicationMsg.msgFailed)
                {
                    BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                }
                else if (tmps != null)
                {
                    // A missing result table leaves status false rather than throwing on the row
                    // count.
                    if (tmps.Tables[DALConstants.TABLE_NAME_PARM] != null)
                    {
                        // Any row count above INT_VALUE_ZERO makes the result true; one row is
                        // enough.
                        if (tmps.Tables[DALConstants.TABLE_NAME_PARM].Rows.Count > GSTConstants.INT_VALUE_ZERO)
                        {
                            status = true;
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return status;
        }
        #endregion

        #region GetGSTR1Data

        public DataSet GetGSTR1Data(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // GSTR1isfiledId is fixed to GSTR3BISFILED_NO_VAL rather than taken from the
                // caller; the four caller values follow their parameter names, joined by
                // PARAMETERSEP.
                dic[GSTConstants.GSTR1_TBL] = MSSQLConstants.TransactionTables.GST_GSTR1_SP + MSSQLConstants.SPparameterName.AssesseeId + AssesseeId
                    + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.PremiseId + PremiseId + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.fyear + Fyear +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.MonthId + MonthId + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.GSTR1isfiledId + GSTConstants.GSTR3BISFILED_NO_VAL;

                // The second procedure omits the month, so it is keyed only by assessee, premise
                // and year.
                dic[GSTConstants.GSTR1_GENERATED_TBL] = MSSQLConstants.TransactionTables.GST_IS_GSTR1_GENERATED_SP + MSSQLConstants.SPparameterName.AssesseeId + AssesseeId +
                    GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.PremiseId + PremiseId + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.fyear + Fyear;
                dsData = this.RetrieveData(dic, ref webexception);
                // As in GetDataQtrly, only a failure already in the log is written again; nothing
                // is logged on success.
                if (BrasatiaError.LastLogMessage == GSTConstants.FUN_ERR + ApplicationMsg.msgFailed)
                {
                    BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                }
            }
            catch (Exception exception)
            {
                BrasatiaError.WriteToLog(GSTConstants.FUN_ERR + ApplicationMsg.msgFailed);
                ConstantLib.exceptionLog(BrasatiaError, ExceptioFlow.DALCException(exception));
            }
            return dsData;

        }

        #endregion

    }
}
