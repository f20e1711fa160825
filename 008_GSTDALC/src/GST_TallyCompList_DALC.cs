/*
 * Reads a company list through one named query and deletes records by joining integer ids into a
 * comma-separated string. Both methods log and swallow exceptions, returning an empty DataSet or
 * false instead.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;
using GSTEntity;
using Oracle.ManagedDataAccess.Client;


namespace GSTDALC
{

    public partial class GST_TallyCompList_DALC : BaseDALC
    {

        /// <summary>
        /// Overwritten on every GetComplist call, so one instance shared across threads would have
        /// those calls race on it.
        /// </summary>
        Dictionary<string, string> queryCollection;
        public GST_TallyCompList_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public DataSet GetComplist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // A fresh collection is taken per call before the single query is added to it.
            queryCollection = ConnectionStringCommands.get();

            try
            {
                // The query text is registered under a key equal to itself.
                ConnectionStringCommands.addNew(queryCollection, Queries.GetComplist, Queries.GetComplist);
                ds = MasterDAL.GetFillIn(this, queryCollection, out webexception);
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_BLANKRETURNSTRING);
            }
            catch (Exception ex)
            {
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_RETURNOBJECTNULL);
                ExceptionHandlerAccessor.ExceptionHanlder(BrasatiaError, ExceptionUtility.StackTraceFormatter(ex));
            }
            return ds;
        }
        /// <summary>
        /// Returns true only when MasterDelete reports success. Any exception, including one from a
        /// non-int list element, yields false.
        /// </summary>
        public bool RemoveRecord(ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retunFlag = false;
            string invoiceIdVal = string.Empty;
            ArrayList _sqlCommand1 = new ArrayList();
            try
            {
                if (LstInvoiceId != null && LstInvoiceId.Count > 0)
                {
                    // Each ArrayList element is unboxed as int, so a non-int element throws
                    // InvalidCastException and ends up in the catch.
                    foreach (int InvoiceId in LstInvoiceId)
                    {
                        // For ids [3, 7, 9] this builds "3,7,9,".
                        invoiceIdVal = invoiceIdVal + Convert.ToString(InvoiceId) + ",";


                    }
                    // Drops the trailing comma, turning "3,7,9," into "3,7,9". A null or empty
                    // list uses "0" instead.
                    invoiceIdVal = invoiceIdVal.Substring(0, invoiceIdVal.Length - 1);
                }
                else
                    invoiceIdVal = "0";
                // A closing parenthesis is appended before formatting, so the template must carry
                // the opening part. For the example this inserts "3,7,9)".
                _sqlCommand1.Add(string.Format(Queries.RemoveRecord, invoiceIdVal + ")"));
                retunFlag = MasterDAL.MasterDelete(this, _sqlCommand1, out webexception);
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_BLANKRETURNSTRING);
            }
            catch (Exception ex)
            {
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_RETURNOBJECTNULL);
                ExceptionHandlerAccessor.ExceptionHanlder(BrasatiaError, ExceptionUtility.StackTraceFormatter(ex));
            }
            // Stays false if an exception skipped the delete.
            return retunFlag;
        }
    }
}
