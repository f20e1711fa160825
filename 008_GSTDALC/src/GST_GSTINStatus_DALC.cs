/*
 * Looks up GSTIN status and filing-status rows and clears the bulk search table. The read methods
 * refresh the shared param field and give BuildSqlQuery.SetQuery either a fixed keyword or a SQL
 * condition built from GSTIN values; they return the result of DataRequest.GetDataSet. Values
 * placed in those conditions go through EscapeSqlValue, which wraps MySqlHelper.EscapeString.
 * DeleteSearchData instead sends a raw statement list to DataRequest.Get and reports success as a
 * Boolean. Caught exceptions are logged, and the method's initial result is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;

using GSTInterface;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class GST_GSTINStatus_DALC : ReportProcedureDALC
    {
        /// <summary>
        /// Each read method overwrites param with a fresh dictionary.
        /// </summary>
        Dictionary<string, string> param, param1;
        public GST_GSTINStatus_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Used to get the database table Data.
        /// </summary>
        /// <returns>The DataSet object got after executing SP and passing exception object by reference.</returns>
        public DataSet GetDataGST_GSTINStatusList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // Passes a fixed keyword rather than a name/value filter, the same pattern used
                // with GetDataFilingStatus and GetDataSearchBulk below.
                BuildSqlQuery.SetQuery(param, SPName, "GetDataList");
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
    


        /// <summary>
        /// Call the method to get the database table data.
        /// </summary>
        /// <returns>The DataSet object got after executing SP and passing exception object by reference.</returns>
        public DataSet GetDataGST_filingstatusStatusList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, "GetDataFilingStatus");
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_filingstatusStatus");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_filingstatusStatus");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }


        /// <summary>
        /// Builds a quoted, comma-separated list from the GSTINs and sends it as an IN condition
        /// limited to archive=0 rows. For example, the list [A, B] becomes 'A','B' after escaping.
        /// </summary>
        public DataSet GetDataGST_filingstatusStatusListDEatils(List<string> gstin, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            string lstrg = "";
            
            // A null list throws here, before the try block, so the exception reaches the caller
            // without being logged; an empty list leaves lstrg empty.
            for (int i = 0; i < gstin.Count; i++)
            {
                // The first item gets no leading comma; each later item is appended after one.
                if (i==0)
                { lstrg = ("'")+ EscapeSqlValue(BrasatiaAPI.CString(gstin[i]))+("'");      }
                else { lstrg = lstrg+ (",") + ("'")+EscapeSqlValue(BrasatiaAPI.CString(gstin[i])) + ("'"); }
            }

            // Clears only the local parameter; the caller's list reference is unaffected.
            gstin = null;
            param = GSTHelpler.GetIParam();
            

            try
            {
                // The whole condition, including its cast(... as char) wrapper, is passed to
                // SetQuery. With two GSTINs it reads cast(((gstin in ('A','B') and archive=0) )as
                // char).
                BuildSqlQuery.SetQuery(param, SPName, "cast(((gstin in ("+ lstrg + ") and archive=0) )as char)");
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_filingstatusStatus");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_filingstatusStatus");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }

      







        /// <summary>
        /// Call the method to get the database table data.
        /// </summary>
        /// <returns>The DataSet object got after executing SP and passing exception object by reference.</returns>
        public DataSet GetDataGST_GSTINStatusByGSTIN(string SearchGSTIN,ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // SearchGSTIN is escaped before being placed between single quotes in the equality
                // test.
                BuildSqlQuery.SetQuery(param, SPName, "cast((gstin='" + EscapeSqlValue(SearchGSTIN) + "') as char) ");
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }


        public DataSet GstDalC_GetDataSearchBulk( ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            
            param = GSTHelpler.GetIParam();
                        

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, "GetDataSearchBulk");
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetDataGST_GSTINStatus");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }



        /// <summary>
        /// Empties Gst_GstCheckStatus_Bulk by sending a single DELETE statement through
        /// DataRequest.Get. success takes Get's return value, or false when an exception is caught.
        /// </summary>
        public Boolean DeleteSearchData(ref BrasatiaException.BrasatiaException webexception)
        {
            Boolean success = true;
            List<string> gstin = new List<string>();             

            try
            {
                gstin.Add("Delete from Gst_GstCheckStatus_Bulk ");
                success = DataRequest.Get(this, gstin, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "DeleteData");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "DeleteData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
                success = false;
            }
            return success;
        }

        /// <summary>
        /// Returns null for null input; otherwise returns the result of MySqlHelper.EscapeString,
        /// which escapes quotes and other special characters for MySQL string literals.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value == null ? null : MySqlHelper.EscapeString(value);
        }
    }
}
