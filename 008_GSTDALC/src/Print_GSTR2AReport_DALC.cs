/*
 * Fetches the GSTR-2A print data by running a stored procedure whose name the caller supplies,
 * passing month, financial year and state code. The first result table then goes to
 * Constants.ChangecolumnName once for each of eleven header constants. AppDatabasetype on the base
 * class selects MySQL or SQL Server parameter objects. Both branches carry the same three values
 * into the same SelectDataSetStoreProcedure call. Errors in the header step are logged and
 * swallowed, and the DataSet is returned as it stands.
 */
using System;
using GSTEntity;
using System.Collections.Generic;
using BrasatiaException;
using System.Data;
using MySql.Data.MySqlClient;
using GSTUtility;
using System.Data.SqlClient;

namespace GSTDALC
{
    /// <summary>
    /// This is class is for use of Entity Class "Print_GSTR2AReport_DALC"
    /// </summary>
    public partial class Print_GSTR2AReport_DALC : BaseDALC
    {
        /// <summary>
        /// This is the constructor
        /// </summary>
        public Print_GSTR2AReport_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        #region Function for Print Records of GST Report eldabex_gstr_2A
        /// <summary>
        ///  This function will get DataSet By Given procedure name 
        /// </summary>
        /// <returns>Returns dataset</returns>
        public DataSet GetDataPrint_GSTR2AReport_GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // This is the fallback result. If AppDatabasetype matches neither branch, no query
            // runs and this DataSet has no tables. The Tables[0] lookup below then throws
            // IndexOutOfRangeException, which the catch logs before returning this empty DataSet.
            DataSet ReturnDataSet = new DataSet();
            if (this.AppDatabasetype == DatabaseType.MY_SQL_DATABASE)
            {
                // Parameter names come from the GSTR2A constants and must match the procedure's
                // own names. Values are passed as object, so the provider infers each type from
                // the boxed int or string.
                List<MySqlParameter> alParams = new List<MySqlParameter>();
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_MONTH, Month));
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_FYEAR, Fyear));
                alParams.Add(new MySqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_STATECODE, StateCode));
                
                // This call sits outside the try, so anything it throws goes straight to the
                // caller. Whatever it writes into webexception reaches the caller through the ref
                // argument.
                ReturnDataSet = SelectDataSetStoreProcedure(this, ProcName, alParams, ref webexception);
            }
            else if (this.AppDatabasetype == DatabaseType.MS_SQL_SERVER)
            {
                // Same three values as the MySQL branch, built as SqlParameter objects. A change
                // to one list needs the same change in the other.
                List<SqlParameter> alParams = new List<SqlParameter>();
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_MONTH, Month));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_FYEAR, Fyear));
                alParams.Add(new SqlParameter(Constants.SP_PRINT_GSTR2A_REPORT_COLMN_STATECODE, StateCode));
                
                ReturnDataSet = SelectDataSetStoreProcedure(this, ProcName, alParams, ref webexception);                
            }

            // The try covers only the header step and the METHOD_END log.
            try
            {
                // A null result skips every header call, still logs METHOD_END and returns null.
                if (ReturnDataSet != null)
                {

                    // Each header has its own null check on the first table. When the check fails,
                    // the else branch logs METHOD_ERROR and the following blocks still run, so a
                    // null table produces eleven error log lines.
                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Every call passes the same first table with one header constant. Tables
                        // after the first are never handed over.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_INV_DATE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_INVOICE_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_VARIANCE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }
                    
                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // Provisional and final ITC headers are separate calls, one straight after
                        // the other.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_PROVISIONAL_IN_ITC);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_FINAL_IN_ITC);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        // The four note reference headers follow: number and date, then original
                        // date and original number.
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_NOTE_REF_DATE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_DATE);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_GSTR1_ORIGINAL_NOTE_REF_NO);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    // The last two calls pass the customer GSTIN/UIN and business name headers. To
                    // add a header, copy a whole if/else block and give it the new constant.
                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_GSTIN_UIN);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }

                    if (ReturnDataSet.Tables[0] != null)
                    {
                        Constants.ChangecolumnName(ReturnDataSet.Tables[0], Constants.HEADER_PRINT_GSTR2A_REPORT_COLMN_CUST_BUSINESS_NAME);
                    }
                    else
                    {
                        ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                    }
                }
                // Reached on success and on a null result, but skipped when an exception jumps to
                // the catch.
                ConstantLog.Log(BrasatiaError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                // The exception is logged and swallowed. The caller gets no exception and receives
                // ReturnDataSet in whatever state the header step left it.
                ErrorHandling_DALC.LogHandler(this.BrasatiaError, LogHandler.ExceptionLog(ex));
            }
            return ReturnDataSet;
        }
        #endregion
    }
}
