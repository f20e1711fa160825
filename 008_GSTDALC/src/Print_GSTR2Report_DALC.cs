/*
 * Fetches the GSTR-2 print data by running a stored procedure whose name the caller supplies. It
 * passes six values: month, financial year, state code, assessee id, premise id and party master
 * type. The first result table then goes to Constants.ChangecolumnName once for each of
 * twenty-five header constants. AppDatabasetype on the base class selects MySqlParameter or
 * SqlParameter objects, and both branches end in the same SelectDataSetStoreProcedure call. Only
 * the header step is inside the try, so its exceptions are logged and swallowed and the DataSet is
 * returned as it stands.
 */
using System;
using System.Collections.Generic;
using BrasatiaException;
using System.Data;
using GSTUtility;
using MySql.Data.MySqlClient;
using System.Data.SqlClient;

namespace GSTDALC
{
    /// <summary>
    /// This is class is for use of Entity Class "Print_GSTR2Report_DALC"
    /// </summary>
    public partial class Print_GSTR2Report_DALC : BaseDALC
    {
        /// <summary>
        /// This is the constructor
        /// </summary>
        public Print_GSTR2Report_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        #region Function for Print Records of GST Report eldabex_gstr_2
        /// <summary>
        /// This function will get DataSet By Given procedure name 
        /// </summary>
        /// <returns>Returns dataset</returns>
        public DataSet GetDataPrint_GSTR2Report_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, 
                                                                    long AssesseeId, long PremiseId, int args_MasterType,
                                                                    ref BrasatiaException.BrasatiaException webexception)
        {
            // This is the fallback result. If AppDatabasetype matches neither branch, no query
            // runs and this DataSet has no tables. The Tables[0] lookup below then throws
            // IndexOutOfRangeException, which the catch logs before returning this empty DataSet.
            DataSet ReturnDataSet = new DataSet();
            if (this.AppDatabasetype == DatabaseType.MY_SQL_DATABASE)
            {
                // Parameter names come from the GSTR2 constants and must match the procedure's own
                // names. Values are passed as object, so the provider infers each type from the
                // boxed int, long or string.
                List<MySqlParameter> alParams = new List<MySqlParameter>();
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_MONTH, Month));
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_FYEAR, Fyear));
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_STATECODE, StateCode));
                // Assessee and premise ids go in as long parameter values, not as text inside a
                // filter string.
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_ASSESSEEID, AssesseeId));
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_PREMISEID, PremiseId));
                // args_MasterType is sent as the plain int the caller gave. No mapping from any
                // party master setting happens in this method.
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_PARTY_MASTER_TYPE, args_MasterType));

                // This call sits outside the try, so an exception thrown by it goes to the caller.
                // Whatever it writes into webexception reaches the caller through the ref
                // argument.
                ReturnDataSet = SelectDataSetStoreProcedure(this, ProcName, alParams, ref webexception);
            }
            else if (this.AppDatabasetype == DatabaseType.MS_SQL_SERVER)
            {
                // The SQL Server list mirrors the MySQL list value for value. Adding or removing a
                // parameter means editing both lists.
                List<SqlParameter> alParams = new List<SqlParameter>();
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_MONTH, Month));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_FYEAR, Fyear));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_STATECODE, StateCode));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_ASSESSEEID, AssesseeId));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_PREMISEID, PremiseId));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2_REPORT_COLMN_PARTY_MASTER_TYPE, args_MasterType));

                ReturnDataSet = SelectDataSetStoreProcedure(this, ProcName, alParams, ref webexception);
            }

            // Covers only the header step and the METHOD_END log.
            try
            {
                // A null result skips all twenty-five header calls, logs METHOD_END and returns
                // null to the caller.
                if (ReturnDataSet != null)
                {
                    #region Columns
                    // Every header repeats this null check on the first table. When it fails, the
                    // else branch logs METHOD_ERROR and the later blocks still run, so a null
                    // table gives twenty-five error lines, one per header.
                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Each call passes the same first table and one header constant. Any
                        // tables after the first are never handed over.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_DATE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Original invoice date and number follow the invoice date and number,
                        // then come reverse charge, line number and the two item headers.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_DATE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_ORIGINAL_INVOICE_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_REV_CHARGE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_LINE_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_CODE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_ITEM_DESC);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Two taxable value headers follow as separate calls: TAXABLE_VALUE, then
                        // INVOICE_TAXABLE_VALUE.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_TAXABLE_VALUE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAXABLE_VALUE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Each tax amount is sent twice, first with its HEADER_ constant and then
                        // with its STR_HEADER_ constant. IGST, CGST, SGST and cess all follow this
                        // pairing, so keep each pair together when editing.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.STR_HEADER_PRINT_GSTR2_REPORT_COLMN_IGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // CGST pair: the HEADER_ call, then the STR_HEADER_ call below it.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // SGST pair, in the same HEADER_ then STR_HEADER_ order.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.STR_HEADER_PRINT_GSTR2_REPORT_COLMN_SGST_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Cess pair, the last of the four tax pairs.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.STR_HEADER_PRINT_GSTR2_REPORT_COLMN_CESS_AMOUNT);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // After the tax pairs come single headers: INVOICE_TAX_PAYABLE, then
                        // GST_PART_RULE and ECO_GSTIN.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_INVOICE_TAX_PAYABLE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_GST_PART_RULE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_ECO_GSTIN);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // The last four calls pass the customer GSTIN/UIN, business name, trade
                        // name and buyer name headers. To add a header, copy a whole if/else block
                        // and give it the new constant.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_GSTIN_UIN);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_BUSINESS_NAME);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_CUST_TRADE_NAME);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2_REPORT_COLMN_BUYER_NAME);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }
                    #endregion
                }
                // Reached on success and on a null result, but not when an exception jumps to the
                // catch.
                ConstantLog.Log(BrasatiaError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                // The exception is logged and swallowed. The caller sees no exception and gets
                // ReturnDataSet in whatever state the header step left it.
                ErrorHandling_DALC.LogHandler(this.BrasatiaError, LogHandler.ExceptionLog(ex));
            }
            return ReturnDataSet;
        }
        #endregion
    }
}
