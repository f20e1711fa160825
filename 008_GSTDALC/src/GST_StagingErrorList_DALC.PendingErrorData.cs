/*
 * Reads pending staging errors for a GST form type, financial year, month, GSTIN and unit code,
 * and returns them as a DataSet set to XML remoting format. The first method maps the caller's
 * form type to a quoted form name, which providerName can override. It then builds the query text
 * from SystemResources pieces: a grouping prefix, the form name, the select, the filters and an
 * ORDER BY. The second method gets its query from BuildStagingErrorId. Both methods run the query
 * through TryFillAdapter and dataAdapter, and report the outcome in the ref webexception. An empty
 * connectionString skips the query, and the method returns an empty DataSet.
 */
using System;
using System.Data;
using System.IO;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region Error Data Code
        /// <summary>
        /// GetStagingPendingErrorData(FormType, Fyear, MonthId, gstin, unitcode)
        /// </summary>
        /// <returns>StagingPendingErrorData</returns>
        public DataSet GetStagingPendingErrorData(string FormType, int Fyear, int MonthId, string gstin, string unitcode, ref WebtelException.WebtelException webexception)
        {
            // Returned on every path; it stays empty when connectionString is empty, when
            // TryFillAdapter fails or when an exception is caught.
            DataSet dtstgerrordata = new DataSet();

            string formNames = String.Empty;
            // Decides whether the GSTIN and unit-code filter block below is used; only TABLE_4
            // sets it false, and a FormType matching none of these cases leaves it true with
            // formNames empty.
            bool flag = true;

            #region Form Selection

            // FormType must not be null: these Trim calls run outside the try block, so a null
            // would reach the caller as an exception.
            if (FormType.Trim() == "AT")
            {
                // Each form name carries its own single quotes because it is concatenated straight
                // into the SQL text after the grouping prefix.
                formNames = "'GSTR1A_ATLIST'";
                flag = true;
            }
            else if (FormType.Trim() == "B2B_CREDIT_REV")
            {
                formNames = "'GSTR2A_B2B_CDN_REV'";
                flag = true;
            }
            else if (FormType.Trim() == "B2C_CREDIT_REV")
            {
                formNames = "'GSTR2A_B2C_CDN_REV'";
                flag = true;
            }
            else if (FormType.Trim() == "B2BA_REV")
            {
                formNames = "'GSTR2A_B2BA_REV'";
                flag = true;
            }
            else if (FormType.Trim() == "B2B")
            {
                formNames = "'GSTR2_B2B'";
                flag = true;
            }
            else if (FormType.Trim() == "B2BA")
            {
                formNames = "'GSTR1A_B2BA'";
                flag = true;
            }
            else if (FormType.Trim() == "B2BUR")
            {
                formNames = "'GSTR2_B2BUR'";
                flag = true;
            }
            else if (FormType.Trim() == "B2CS")
            {
                formNames = "'GSTR2_B2CS'";
                flag = true;
            }
            else if (FormType.Trim() == "ECO")
            {
                formNames = "'GSTR3B_ECO'";
                flag = true;
            }
            else if (FormType.Trim() == "EXP")
            {
                formNames = "'GSTR2_EXP'";
                flag = true;
            }
            else if (FormType.Trim() == "HSN")
            {
                formNames = "'GSTR1_HSNNEW'";
                flag = true;
            }
            else if (FormType.Trim() == "NIL")
            {
                formNames = "'GSTR1_NIL'";
                flag = true;
            }
            else if (FormType.Trim() == "TABLE_4")
            {
                formNames = "'GSTR3B_TABLE_4'";
                flag = false;
            }

            #endregion Form Selection

            // When providerName reads "TRUE", the three REV form types are remapped from their
            // GSTR2A names to GSTR2 names, e.g. B2BA_REV becomes 'GSTR2_B2BA_REV'; every other
            // form type keeps the mapping above.
            if (Convert.ToString(providerName).Trim() == "TRUE")
            {
                #region From Edit Distribution

                if (FormType.Trim() == "B2B_CREDIT_REV")
                {
                    formNames = "'GSTR2_B2B_CDN_REV'";
                    flag = true;
                }
                else if (FormType.Trim() == "B2C_CREDIT_REV")
                {
                    formNames = "'GSTR2_B2C_CDN_REV'";
                    flag = true;
                }
                else if (FormType.Trim() == "B2BA_REV")
                {
                    formNames = "'GSTR2_B2BA_REV'";
                    flag = true;
                }
                #endregion From Edit Distribution
            }

            string whereclause = "";
            // sbquery gathers the select and its filters; whereclause later holds the grouping
            // prefix and is placed in front of it.
            string sbquery = SystemResources.StgPendingErrListselect;

            if (connectionString.Length > 0)
            {
                try
                {
                    // A month or year of zero or less adds no period filter, and for 'GSTR2_B2BUR'
                    // neither period filter is added at all; each filter is formatted with the
                    // period value and UnitCodeFilter as its two arguments.
                    if (MonthId > 0)
                    {
                        sbquery = sbquery + (formNames == "'GSTR2_B2BUR'" ? "" : String.Format(SystemResources.StgPendingErrorMonthWhere, MonthId, SystemResources.UnitCodeFilter));
                    }
                    if (Fyear > 0)
                    {
                        sbquery = sbquery + (formNames == "'GSTR2_B2BUR'" ? "" : String.Format(SystemResources.StgPendingErrorfyearWhere, Fyear, SystemResources.UnitCodeFilter));
                    }

                    // Both providerName branches append the same filter text; they differ only in
                    // the grouping prefix chosen at the end of each branch.
                    if (Convert.ToString(providerName).Trim() == "TRUE")
                    {
                        if (flag)
                        {
                            // Matching GstinAllValue means no GSTIN restriction; any other GSTIN
                            // is trimmed and has each single quote doubled so it stays inside the
                            // quoted SQL literal.
                            if (gstin.Trim() != SystemResources.GstinAllValue)
                            {
                                if (FormType.Trim() == "TABLE_4")
                                {
                                    sbquery = sbquery + (Convert.ToString(unitcode).Length <= 0
                                        ? SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd
                                        : SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingUnitCodeErrorWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd);
                                }
                                else
                                {
                                    // Convert.ToString turns a null unitcode into an empty string,
                                    // so a null or empty unit code adds a GSTIN-only filter, while
                                    // a non-empty one adds the GSTIN plus
                                    // StgPendingUnitCodeOnlyErrorWhere and the unit code.
                                    sbquery = sbquery + (Convert.ToString(unitcode).Length <= 0
                                        ? SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd
                                        : SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingUnitCodeOnlyErrorWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd);
                                }
                            }
                            else if (FormType.Trim() == "TABLE_4")
                            {
                                sbquery = sbquery + (Convert.ToString(unitcode).Length > 0 ? SystemResources.StgPendingUnitCodeFormWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd : "");
                            }
                            else
                            {
                                // With all GSTINs selected, a unit-code filter is added only when
                                // a unit code is given; otherwise the query has no GSTIN or
                                // unit-code restriction.
                                sbquery = sbquery + (Convert.ToString(unitcode).Length > 0 ? SystemResources.StgPendingUnitCodeWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd : "");
                            }
                        }
                        else if (gstin.Trim() != SystemResources.GstinAllValue)
                        {
                            // Reached only for TABLE_4 (flag false): a specific GSTIN is filtered,
                            // but the unit code is not applied here.
                            sbquery = sbquery + SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd;
                        }

                        // The final text is this prefix, then formNames, then sbquery, so this
                        // resource must end where a quoted form name can follow.
                        whereclause = SystemResources.STG_PENDING_ERROR_GROUPBY + formNames;
                    }
                    else
                    {
                        if (flag)
                        {
                            if (gstin.Trim() != SystemResources.GstinAllValue)
                            {
                                if (FormType.Trim() == "TABLE_4")
                                {
                                    sbquery = sbquery + (Convert.ToString(unitcode).Length <= 0
                                        ? SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd
                                        : SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingUnitCodeErrorWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd);
                                }
                                else
                                {
                                    sbquery = sbquery + (Convert.ToString(unitcode).Length <= 0
                                        ? SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd
                                        : SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingUnitCodeOnlyErrorWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd);
                                }
                            }
                            else if (FormType.Trim() == "TABLE_4")
                            {
                                sbquery = sbquery + (Convert.ToString(unitcode).Length > 0 ? SystemResources.StgPendingUnitCodeFormWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd : "");
                            }
                            else
                            {
                                sbquery = sbquery + (Convert.ToString(unitcode).Length > 0 ? SystemResources.StgPendingUnitCodeWhere + unitcode.Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd : "");
                            }
                        }
                        else if (gstin.Trim() != SystemResources.GstinAllValue)
                        {
                            sbquery = sbquery + SystemResources.StgPendingErrorgstinWhere + gstin.Trim().Replace("'", "''") + SystemResources.StgPendingErrorFilterEnd;
                        }

                        whereclause = SystemResources.STG_Form_ErrorlistGSTIN_NoFILTER_GROUPBY + formNames;
                    }
                    // The ORDER BY is appended last, after every filter, and only then is the
                    // whole select joined to the grouping prefix.
                    sbquery = sbquery + SystemResources.CommonOrderByClause;
                    whereclause = whereclause + sbquery;

                    // dataAdapter is filled only when TryFillAdapter returns true for the
                    // assembled text.
                    if (TryFillAdapter(whereclause))
                    {
                        dataAdapter.Fill(dtstgerrordata);
                        logger.Close();
                        // Tables[0] assumes the fill produced at least one result table; the
                        // rename gives callers a fixed table name.
                        dtstgerrordata.Tables[0].TableName = SystemResources.StgPendingErrorTableName;
                        webexception.ErrorCode = SystemResources.ExceptionCodeSuccess;
                    }
                    else
                    {
                        // Failure is reported by code only; ErrorMessage is set only in the catch
                        // block.
                        webexception.ErrorCode = SystemResources.ExceptionCodeFailure;
                    }

                }
                catch (Exception ex)
                {
                    logger.Close();
                    // The log line joins the prefix, the exception message and logger.Message, and
                    // is appended to a file in the application base directory.
                    File.AppendAllText(AppDomain.CurrentDomain.BaseDirectory + SystemResources.ErrorLogFileName, SystemResources.ErrorLogPrefix + ex.Message + logger.Message + Environment.NewLine);
                    webexception.ErrorMessage = ex.Message;
                    webexception.ErrorCode = SystemResources.ExceptionCodeFailure;
                }
            }
            // Set on every return path, including the empty DataSet.
            dtstgerrordata.RemotingFormat = SerializationFormat.Xml;
            return dtstgerrordata;
        }

        #endregion Error Data Code

        #region Error Details Code
        /// <summary>
        /// GetStagingPendingErrorDetailsData(FormType, MonthId, Fyear, gstin, unitcode)
        /// </summary>
        public DataSet GetStagingPendingErrorDetailsData(string FormType, int MonthId, int Fyear, string gstin, string unitcode, ref WebtelException.WebtelException webexception)
        {
            DataSet dt = new DataSet();
            // Unlike the first method, this resets webexception on entry, so callers get an OK
            // result even when connectionString is empty and nothing runs.
            webexception = WebtelException.PassClass.WebtelOKException();
            if (connectionString.Length > 0)
            {
                try
                {
                    // Fyear is passed before MonthId here, the reverse of this method's own
                    // parameter order.
                    string query = BuildStagingErrorId(FormType, Fyear, MonthId, gstin, unitcode);

                    if (TryFillAdapter(query))
                    {
                        dataAdapter.Fill(dt);
                        logger.Close();
                        // As above, this renames the first result table to a fixed name that
                        // callers can look up.
                        dt.Tables[0].TableName = SystemResources.StgPendingErrorDetailsTableName;
                        webexception.ErrorCode = SystemResources.ExceptionCodeSuccess;
                    }
                    else
                    {
                        // No message accompanies this failure code.
                        webexception.ErrorCode = SystemResources.ExceptionCodeFailure;
                    }

                }
                catch (Exception ex)
                {
                    logger.Close();
                    // Uses the same log format as the first method: prefix, exception message and
                    // logger.Message.
                    File.AppendAllText(AppDomain.CurrentDomain.BaseDirectory + SystemResources.ErrorLogFileName, SystemResources.ErrorLogPrefix + ex.Message + logger.Message + Environment.NewLine);
                    webexception.ErrorMessage = ex.Message;
                    webexception.ErrorCode = SystemResources.ExceptionCodeFailure;
                }
            }
            // Applied to the empty DataSet as well when no query ran.
            dt.RemotingFormat = SerializationFormat.Xml;
            return dt;
        }
        #endregion Error Details Code
    }
}
