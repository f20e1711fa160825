/*
 * Reads rows of the GST_ITCREVERSALR2_TN table through the base data-access class, either the
 * whole table or one row by primary key. Each method takes a dictionary from
 * GetModeParameterTable, stores the query text under the ITCREVERSALR2_TBL key, passes it to
 * RetrieveData and returns the resulting DataSet. Exceptions are logged and swallowed, so on
 * failure the caller gets the empty DataSet created before the try block.
 */
using System;
using System.Collections.Generic;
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
    public partial class GST_ITC_ReversalR2_DALC : BaseDALC
    {

        /// <summary>
        /// Parameter dictionaries: dic is reassigned by the list query and dic1 by the by-id query,
        /// each from GetModeParameterTable before its key is written.
        /// </summary>
        Dictionary<string, string> dic;
        Dictionary<string, string> dic1;

        public GST_ITC_ReversalR2_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
        : base(obj_GSTApplicatationClass)
        {

        }
        #region GetDataAll

        public DataSet GetDataGST_ITC_ReversalR2List(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic = GetModeParameterTable();
            try
            {
                // With no condition appended, the value names the whole table.
                dic[GSTConstants.ITCREVERSALR2_TBL] = GSTConstants.GST_ITCREVERSALR2_TN;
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


        #region GetDataById

        public DataSet GetDataGST_ITC_ReversalR2ById(Double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = Utility.GetEmptyDataSet();
            dic1 = GetModeParameterTable();
            try
            {
                // The primary-key condition is appended to the table name, so for prmId 15 the
                // value is the table constant, then TABLE_PKCOND_PARM, then "15".
                dic1[GSTConstants.ITCREVERSALR2_TBL] = GSTConstants.GST_ITCREVERSALR2_TN + DALConstants.TABLE_PKCOND_PARM + prmId;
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

    }
}
