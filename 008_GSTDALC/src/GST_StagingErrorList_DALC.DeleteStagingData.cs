/*
 * Deletes rows from one GST staging table, chosen by form type and filtered by month, year, GSTIN,
 * unit and upload/success flags, then records the deletion in eldabex_staging_log. The WHERE
 * clause is built first and prefixed with the table name last, and the statement is handed to
 * TryInsertErrorRecord. Only when that returns true is the log insert run through
 * gstApplication.dbManager. The finally block reads the last status in webex to commit or roll
 * back the transaction that matches providerName, then disposes the shared logger. String values
 * pass through EscapeValue, which picks MySQL escaping or quote doubling by provider.
 */
using System;
using System.Data.OleDb;
using GSTUtility;
using GSTEntity;
using SD = System.Data;
using SC = System.Collections;
using SDS = System.Data.SqlClient;
using MyS = MySql.Data.MySqlClient;
using ICSharpCode.SharpZipLib;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region "Method Declaration"

        /// <summary>
        /// Returns true only when the log insert succeeds after the delete; the catch path and the
        /// rollback branch both force false. Because the finally block disposes logger and sets it
        /// to null, the instance's logger is gone after one call.
        /// </summary>
        public bool DeleteStagingData(string gstin, string FormType, int Fyear, int Month, int IsCompleted, int IsSuccess,LogTransaction objtransaction,ref BrasatiaException.BrasatiaException webex,string unit = "")
        {
            bool blnStatus = false;
            string strQuery = "";
            string strTableName = "";
            bool IsGstinSearch = false;

            // Form type is compared uppercased, so any casing matches, and a form type matching no
            // branch leaves strTableName empty. Here only sales B2B and CDNR set IsGstinSearch,
            // which enables the unit filter below.
            if (FormType.ToUpper().Equals(GstConstants.EY_SAVE_FORM_TYPE))
            {
                strTableName = "eldabex_staging_sales_b2b";
                IsGstinSearch = true;
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_CDNR_FORM_TYPE))
            {
                strTableName = "eldabex_staging_cdnr";
                IsGstinSearch = true;
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_CDNUR_FORM_TYPE))
            {
                strTableName = "eldabex_staging_cdnur";
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_NIL_FORM_TYPE))
            {
                strTableName = "eldabex_staging_sales_nil";
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_HSN_FORM_TYPE))
            {
                strTableName = "eldabex_staging_sales_hsn";
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_B2CS_FORM_TYPE))
            {
                strTableName = "eldabex_staging_sales_b2cs";
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_EXPORT_FORM_TYPE))
            {
                strTableName = "eldabex_staging_sales_exp";
            }
            else if (FormType.ToUpper().Equals(GstConstants.EY_DOC_FORM_TYPE))
            {
                strTableName = "eldabex_staging_docd";
            }
            else if (FormType.ToUpper().Equals(GstConstants.Purchase_B2B_FORM_TYPE))
            {
                strTableName = "eldabex_staging_pur_b2b";
            }
            else if (FormType.ToUpper().Equals(GstConstants.Purchase_ISD_FORM_TYPE))
            {
                strTableName = "eldabex_staging_pur_isd";
            }
            else if (FormType.ToUpper().Equals(GstConstants.Purchase_B2BRVS_FORM_TYPE))
            {
                strTableName = "eldabex_staging_pur_b2b_rv";
            }
            else if (FormType.ToUpper().Equals(GstConstants.Purchase_IMPG_FORM_TYPE))
            {
                strTableName = "eldabex_staging_pur_imp_g";
            }
            else if (FormType.ToUpper().Equals(GstConstants.Purchase_HSN_FORM_TYPE))
            {
                strTableName = "eldabex_staging_pur_hsn";
            }

            // For Oracle, three tables get mixed-case names, and CDNUR also turns on
            // IsGstinSearch, unlike the default mapping above.
            if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.ORALCE_DB))
            {
                if (FormType.ToUpper().Equals(GstConstants.EY_CDNR_FORM_TYPE))
                {
                    strTableName = "Eldabex_Staging_Cdnr";
                    IsGstinSearch = true;
                }
                else if (FormType.ToUpper().Equals(GstConstants.EY_CDNUR_FORM_TYPE))
                {
                    strTableName = "Eldabex_Staging_Cdnur";
                    IsGstinSearch = true;
                }
                else if (FormType.ToUpper().Equals(GstConstants.EY_NIL_FORM_TYPE))
                {
                    strTableName = "Eldabex_Staging_Sales_Nil";
                }
            }

            try
            {
                // Starting with 1 = 1 lets every later filter be appended with a leading and,
                // whichever filters apply; the trailing space separates it from the month clause.
                strQuery = " where 1 = 1 ";
                // Month and year filters are added only for positive values, and never for the
                // export table, which is matched by its lowercase name.
                if (Month > 0)
                {
                    strQuery = strQuery + (strTableName.Equals("eldabex_staging_sales_exp") ? "" : ("and month(docdate) = '" + Month + "'"));
                }
                if (Fyear > 0)
                {
                    strQuery = strQuery + (strTableName.Equals("eldabex_staging_sales_exp") ? "" : (" and year = '" + Fyear + "'"));
                }

                if (IsGstinSearch)
                {
                    // A null gstin throws on ToString and lands in the catch block, while an empty
                    // one adds no GSTIN filter. GSTIN is uppercased before escaping; the unit
                    // value is not.
                    if (!string.IsNullOrEmpty(gstin.ToString()))
                    {
                        // Purchase HSN filters on inward_unit and every other form on
                        // outward_unit; an empty unit leaves only the gstin condition.
                        if (FormType.ToUpper().Equals(GstConstants.Purchase_HSN_FORM_TYPE))
                        {
                            strQuery = strQuery + (Convert.ToString(unit).Length > 0 ? " and gstin = '" + EscapeValue(gstin.ToUpper()) + "'" + " and inward_unit = '" + EscapeValue(unit) + "'" : " and gstin = '" + EscapeValue(gstin.ToUpper()) + "'");
                        }
                        else
                        {
                            strQuery = strQuery + (Convert.ToString(unit).Length > 0 ? " and gstin = '" + EscapeValue(gstin.ToUpper()) + "'" + " and outward_unit = '" + EscapeValue(unit) + "'" : " and gstin = '" + EscapeValue(gstin.ToUpper()) + "'");
                        }
                    }
                }
                else
                {
                    // Outside GSTIN search the unit argument is ignored and only gstin narrows the
                    // delete.
                    if (!string.IsNullOrEmpty(gstin.ToString()))
                    {
                        strQuery = strQuery + " and gstin = '" + EscapeValue(gstin.ToUpper()) + "'";
                    }
                }

                // Only the four 0/1 combinations add a status filter; any other value, such as
                // IsCompleted 2, deletes regardless of is_upload and is_success.
                if (IsCompleted == 1 && IsSuccess == 1)
                {
                    strQuery = strQuery + " and is_upload = 1 and is_success =  1";
                }
                else if (IsCompleted == 0 && IsSuccess == 1)
                {
                    strQuery = strQuery + " and is_upload = 0 and is_success =  1";
                }
                else if (IsCompleted == 1 && IsSuccess == 0)
                {
                    strQuery = strQuery + " and is_upload = 1 and is_success =  0";
                }
                else if (IsCompleted == 0 && IsSuccess == 0)
                {
                    strQuery = strQuery + " and is_upload = 0 and is_success =  0";
                }

                // Example: Month 4, Fyear 2023, gstin "abc", flags 1/1 on the CDNR table builds
                // "Delete from eldabex_staging_cdnr where 1 = 1 and month(docdate) = '4' and
                // year = '2023' and gstin = 'ABC' and is_upload = 1 and is_success =  1".
                strQuery =  "Delete from " + strTableName + strQuery;

                // The log row is written only when TryInsertErrorRecord returns true for the
                // delete statement; otherwise an ERROR trace goes into webex, which steers the
                // finally block to rollback.
                if (TryInsertErrorRecord(strQuery,ref webex))
                {
                    // Year, month, entity id and creator are inserted as bare numbers, and the
                    // text fields go through EscapeValue. The request type is the
                    // DELETE_STAGING_DATA constant.
                    strQuery = "insert into eldabex_staging_log (request_type_desc,"
                          + "d_year,d_month,entity_id, "
                          + "entity_module, entity_level2, remarks, "
                          + "created_by, status) values(" +
                          "'" + GstConstants.DELETE_STAGING_DATA + "'," +
                          "" + Fyear + "," +
                          "" + Month + "," +
                          "" + objtransaction.entityid + "," +
                          "'" + EscapeValue(objtransaction.modulename) + "'," +
                          "'" + EscapeValue(objtransaction.modulelevel) + "'," +
                          "'" + EscapeValue(objtransaction.remarks) + "'," +
                          "" + objtransaction.createdby + "," +
                          "'" + EscapeValue(objtransaction.statusname) + "')";
                    blnStatus = gstApplication.dbManager.ExecuteQuery(strQuery, ref webex);
                }
                else
                {
                    blnStatus = false;
                    BrasatiaException.BrasatiaException.AddTraceException(webex, GstConstants.ERROR);
                }
            }
            catch (Exception ex)
            {
                blnStatus = false;
                BrasatiaException.BrasatiaException.AddTraceException(webex, GstConstants.ERROR);
                BrasatiaException.BrasatiaException.AddMessageException(webex, ex.Message);
            }
            finally
            {
                // Commit or rollback is decided by the last status in webex rather than by
                // blnStatus. A providerName matching none of the three constants neither commits
                // nor rolls back.
                if (BrasatiaException.BrasatiaException.GetLastException(webex) == GstConstants.SUCCESS)
                {
                    if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.MY_SQL_DB))
                    {
                        mySqlTransaction.Commit();
                    }
                    else if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.MS_SQL_DB))
                    {
                        sqlTransaction.Commit();
                    }
                    else if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.ORALCE_DB))
                    {
                        oracleTransaction.Commit();
                    }
                }
                else
                {
                    BrasatiaException.BrasatiaException.AddMessageException(webex, GstConstants.ERROR);
                    blnStatus = false;
                    if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.MY_SQL_DB))
                    {
                        mySqlTransaction.Rollback();
                    }
                    else if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.MS_SQL_DB))
                    {
                        sqlTransaction.Rollback();
                    }
                    else if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.ORALCE_DB))
                    {
                        oracleTransaction.Rollback();
                    }
                }
                // logger is disposed and nulled on every exit path, including after exceptions.
                logger.Dispose();
                logger = null;
            }
            return blnStatus;
        }

        /// <summary>
        /// Doubles each single quote, so O'Neil becomes O''Neil; a null value becomes an empty
        /// string through Convert.ToString.
        /// </summary>
        private static string EscapeSql(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        /// <summary>
        /// MySQL uses the connector's own escaping, and every other provider falls back to quote
        /// doubling.
        /// </summary>
        private string EscapeValue(object value)
        {
            if (Convert.ToString(providerName).ToUpper().Equals(GstConstants.MY_SQL_DB))
            {
                return MyS.MySqlHelper.EscapeString(Convert.ToString(value));
            }
            return EscapeSql(value);
        }

        #endregion
    }
}
