/*
 * Fetches import data for an assessee and premise, and runs delete queries that the caller
 * supplies, through the base data-access class. GetImprotFromTallyData builds a stored-procedure
 * call from either the MSSQL or the MySQL constant set, chosen by AppDatabasetype, and returns the
 * RetrieveData result. DeleteImportdata hands a caller-built list of delete queries to
 * DeleteTableDataList. Both methods log and swallow exceptions, returning the empty DataSet or
 * false.
 */
using System;
using System.Collections.Generic;
using BrasatiaException;
using GSTUTILITY;
using System.Collections;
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
    public partial class GST_TallyImportSettingMas_DALC : BaseDALC
    {
        /// <summary>
        /// Parameter dictionary reassigned from GetModeParameterTable on each fetch.
        /// </summary>
        Dictionary<string, string> dic;

        public GST_TallyImportSettingMas_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
        : base(obj_GSTApplicatationClass)
        {

        }
        #region GetImportFromTally Data

        public DataSet GetImprotFromTallyData(Double AssesseeId, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // Only MSSQL and MySQL add an entry; for any other database type RetrieveData
                // receives the dictionary without IMPORTFROMTALLY_TBL.
                if (this.AppDatabasetype == DatabaseType.MSSQL)
                {
                    // For assessee 7 and premise 2 this is the procedure constant, the AssesseeId
                    // name and 7, PARAMETERSEP, the PremiseId name and 2, then SP_CLOSE.
                    dic[GSTConstants.IMPORTFROMTALLY_TBL] = MSSQLConstants.TransactionTables.GST_GetImportFromTally_SP + MSSQLConstants.SPparameterName.AssesseeId + AssesseeId + GSTConstants.PARAMETERSEP + MSSQLConstants.SPparameterName.PremiseId + PremiseId + MSSQLConstants.SP_CLOSE;

                }
                else if (this.AppDatabasetype == DatabaseType.MYSQL)
                {
                    dic[GSTConstants.IMPORTFROMTALLY_TBL] = MySQLConstants.TransactionTables.GST_GetImportFromTally_SP + MySQLConstants.SPparameterName.AssesseeId + AssesseeId + GSTConstants.PARAMETERSEP + MySQLConstants.SPparameterName.PremiseId + PremiseId + MySQLConstants.SP_CLOSE;

                }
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


        #region DeleteImportdata

        public bool DeleteImportdata(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList DelQuery, ref BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            try
            {
                // Every query run comes from DelQuery as built by the caller; the result is
                // whatever DeleteTableDataList returns, or false when it throws.
                status = this.DeleteTableDataList(DelQuery, ref webexception);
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


    }
}
