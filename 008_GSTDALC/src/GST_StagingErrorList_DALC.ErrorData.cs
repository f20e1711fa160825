/*
 * Builds and runs SQL that reads staging-upload error rows for a return type, period, GSTIN and
 * unit, and a second query for the detail rows of one error message. GetStagingErrorData maps
 * FormType to a unit column name and lets the GSTR provider override three of those mappings. It
 * then appends month, year, GSTIN and unit filters from resource fragments and joins prefix,
 * column, condition and table name into one statement. GetStagingErrorDetailsData gets its
 * statement from BuildErrorMessage instead. Both use the inherited connectionString, providerName,
 * dataAdapter and logger, call TryFillAdapter before Fill, and report the outcome through the
 * WebtelException passed by reference.
 */
using GSTEntity;
using System;
using System.Linq;
using WebtelException;
using System.Data;
using MySql.Data.MySqlClient;
using System.IO;
using Microsoft.SqlServer.Server;
using GSTUtility;
using System.Data.SqlClient;
namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC:BaseDALC
    {
        /// <summary>
        /// On success the first table is renamed to Resource.StagingErrorDetail. When
        /// connectionString is empty, an empty DataSet comes back and webexception is left
        /// untouched. FormType matching is ordinal and case-sensitive after trimming, so " GSTR1 "
        /// matches but "gstr1" matches nothing: unitstr stays empty and isstr stays true.
        /// </summary>
        public DataSet GetStagingErrorData(string FormType, int Fyear, int MonthId, string gstin,string unitcode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsResult = new DataSet();
            // unitstr is the column text appended after the select prefix, and it is also a
            // switch: the value "unitname" suppresses the month and year filters further down.
            string unitstr = string.Empty;
            // isstr picks which filter shape is used for GSTIN and unit. Among the listed types
            // only ACC sets it false, and ACC keeps false only outside the GSTR provider.
            bool isstr = true;
            if (FormType.Trim().Equals("GSTR1"))
            {
                unitstr = "deptunit";
                isstr = true;
            }
            else if (FormType.Trim().Equals("ACC"))
            {
                unitstr = "unit_Div";
                isstr = false;
            }
            else if (FormType.Trim().Equals("ACC2"))
            {
                unitstr = "unitcode";
                isstr = true;
            }
            else if (FormType.Trim().Equals("BSNLM2A"))
            {
                unitstr = "unit_name";
                isstr = true;
            }
            else if (FormType.Trim().Equals("BSNLM2A_2022"))
            {
                unitstr = "UNIT_NAME";
                isstr = true;
            }
            else if (FormType.Trim().Equals("BSNLM2A_MONTHLY"))
            {
                // BSNLM2A_MONTHLY and IWR both map to "unitname", so for these two types no
                // MonthId or Fyear filter is ever added.
                unitstr = "unitname";
                isstr = true;
            }
            else if (FormType.Trim().Equals("IWR"))
            {
                unitstr = "unitname";
                isstr = true;
            }
            else if (FormType.Trim().Equals("ISD"))
            {
                unitstr = "circle_name";
                isstr = true;
            }
            else if (FormType.Trim().Equals("ACC1"))
            {
                unitstr = "UNIT_NAME";
                isstr = true;
            }
            else if (FormType.Trim().Equals("ITC_RECON"))
            {
                unitstr = "circlename";
                isstr = true;
            }
            else if (FormType.Trim().Equals("SGA_DETAIL"))
            {
                unitstr = "circlename";
                isstr = true;
            }
            else if (FormType.Trim().Equals("MUNIC_TAX"))
            {
                unitstr = "circlename";
                isstr = true;
            }
            else if (FormType.Trim().Equals("IWTM"))
            {
                unitstr = "biller_unit_name";
                isstr = true;
            }

            // This runs after the first chain and overwrites its result. Under the GSTR provider,
            // ACC, ACC2 and BSNLM2A all become UNIT_NAME, and ACC's isstr goes back to true.
            if (Convert.ToString(providerName).Trim().Equals(EnumFormTypeCategory.GSTR.ToString()))
            {
                if (FormType.Trim().Equals("ACC"))
                {
                    unitstr = "UNIT_NAME";
                    isstr = true;
                }
                else if (FormType.Trim().Equals("ACC2"))
                {
                    unitstr = "UNIT_NAME";
                    isstr = true;
                }
                else if (FormType.Trim().Equals("BSNLM2A"))
                {
                    unitstr = "UNIT_NAME";
                    isstr = true;
                }
            }

            // strCondition starts from the base GSTIN condition resource and only grows by
            // appending, so the order of the steps below is the order of the fragments in the SQL.
            string strCondition = Properties.Resources.STAG_ERR_GSTIN;
            string SQL = "";
            string TBName = "";
            if (connectionString.Length > 0)
            {
                try
                {
                    // A MonthId or Fyear of zero or less adds no period filter. Example: MonthId 4
                    // with unitstr "deptunit" appends GSTR1Month formatted with 4 and
                    // EnumSearchOptions.And; the same call with unitstr "unitname" appends
                    // nothing.
                    if (MonthId > 0)
                        strCondition = strCondition + (unitstr.Equals("unitname") ? "" : string.Format(Resource.GSTR1Month, MonthId, EnumSearchOptions.And));
                    if (Fyear > 0)
                        strCondition = strCondition + (unitstr.Equals("unitname") ? "" : string.Format(Resource.GSTR1Year, Fyear, EnumSearchOptions.And));
                    
                    // The GSTR and other-provider branches build identical conditions. They differ
                    // only in the select prefix resource (STAG_ERR_GSTIN1 or STAG_ERR_GSTIN2) and
                    // the table name resource, so a change to the filter logic has to be made in
                    // both.
                    if (Convert.ToString(providerName).Trim().Equals(EnumFormTypeCategory.GSTR.ToString()))
                    {
                        if (isstr)
                        {
                            // Contains is case-sensitive. If gstin holds "NA" anywhere, a GSTIN
                            // filter is added, with the unit filter joined in when unitcode is
                            // non-empty. Otherwise only the unit filter is added, and nothing at
                            // all when unitcode is empty.
                            if (gstin.Trim().Contains("NA"))
                            {
                                // IWTM uses IWTMGstin and IWTM1Gstin where other types use
                                // GSTR1Gstin and GSTR1UnitCode; the closing GSTREGSTIN fragment is
                                // shared.
                                if (FormType.Trim().Equals("IWTM"))
                                {
                                    // gstin is trimmed before escaping, but unitcode is escaped as
                                    // given, so leading or trailing spaces in unitcode reach the
                                    // SQL literal.
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(new string[] { Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.IWTMGstin, EscapeSql(unitcode), Resource.GSTREGSTIN }) : string.Concat(Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN));
                                }
                                else
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(new string[] { Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTR1Gstin, EscapeSql(unitcode), Resource.GSTREGSTIN }) : string.Concat(Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN));
                                }
                            }
                            else
                            {
                                if (FormType.Trim().Equals("IWTM"))
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(Resource.IWTM1Gstin, EscapeSql(unitcode), Resource.GSTREGSTIN) : "");
                                }
                                else
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(Resource.GSTR1UnitCode, EscapeSql(unitcode), Resource.GSTREGSTIN) : "");
                                }
                            }
                        }
                        else
                        {
                            if (gstin.Trim().Contains("NA"))
                            {
                                strCondition = string.Concat(strCondition, Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN);
                            }
                        }

                        SQL = string.Concat(Resource.STAG_ERR_GSTIN1, unitstr);
                        TBName = Resource.STAG_ERR_TBNAME;
                    }
                    else
                    {
                        if (isstr)
                        {
                            if (gstin.Trim().Contains("NA"))
                            {
                                if (FormType.Trim().Equals("IWTM"))
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(new string[] { Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.IWTMGstin, EscapeSql(unitcode), Resource.GSTREGSTIN }) : string.Concat(Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN));
                                }
                                else
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(new string[] { Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTR1Gstin, EscapeSql(unitcode), Resource.GSTREGSTIN }) : string.Concat(Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN));
                                }
                            }
                            else
                            {
                                if (FormType.Trim().Equals("IWTM"))
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(Resource.IWTM1Gstin, EscapeSql(unitcode), Resource.GSTREGSTIN) : "");
                                }
                                else
                                {
                                    strCondition = strCondition + (Convert.ToString(unitcode).Length > 0 ? string.Concat(Resource.GSTR1UnitCode, EscapeSql(unitcode), Resource.GSTREGSTIN) : "");
                                }
                            }
                        }
                        else
                        {
                            // When isstr is false (ACC outside the GSTR provider), unitcode is
                            // ignored and the only possible filter is the GSTIN one, added when
                            // gstin contains "NA".
                            if (gstin.Trim().Contains("NA"))
                            {
                                strCondition = string.Concat(strCondition, Resource.GSTRGSTIN, EscapeSql(gstin.Trim()), Resource.GSTREGSTIN);
                            }
                        }
                    
                        SQL = string.Concat(Resource.STAG_ERR_GSTIN2, unitstr);
                        TBName = Resource.STAG_ERR_TBNAME2;
                    }

                    // GSTRStaging closes the condition in both provider paths.
                    strCondition = string.Concat(strCondition, Resource.GSTRStaging);

                    // The final text is prefix + unitstr + condition + table name, in that order.
                    // unitstr goes in without escaping and only ever holds one of the fixed
                    // literals above.
                    SQL = string.Concat(SQL, strCondition, TBName);
                    
                    // Fill runs only when TryFillAdapter returns true. On false the call reports
                    // NoRecord and returns an empty DataSet.
                    if (TryFillAdapter(SQL))
                    {
                        ((dynamic)dataAdapter).Fill(dsResult);
                        ((dynamic)logger).Close();
                        // The table is renamed so callers can find the result under
                        // Resource.StagingErrorDetail.
                        dsResult.Tables[0].TableName = Resource.StagingErrorDetail;
                        webexception.RequestComplete(EnumWebResultType.Successfully);
                    }
                    else
                    {                        
                        webexception.RequestComplete(EnumWebResultType.NoRecord);
                    }
                }
                catch(Exception e)
                {
                    ((dynamic)logger).Close();
                    // Any exception is caught here. Its message and the logger's State go to
                    // VisalResultLogger.txt in the process's current directory, the message is
                    // copied to WebtError, and the call reports NoRecord and returns whatever
                    // dsResult holds.
                    File.AppendAllText(Environment.CurrentDirectory + "\\VisalResultLogger.txt", ":" + e.Message + ((dynamic)logger).State + Environment.NewLine);
                    webexception.WebtError = e.Message;
                    webexception.RequestComplete(EnumWebResultType.NoRecord);
                }
            }
            // RemotingFormat is set to Xml on every return path, including the empty DataSet
            // returned when no connection string is configured.
            dsResult.RemotingFormat = System.Data.SerializationFormat.Xml;
            return dsResult;
        }

        /// <summary>
        /// Unlike GetStagingErrorData, this replaces the caller's webexception with a fresh
        /// instance first, so even the empty-connection-string path hands back a new object.
        /// BuildErrorMessage receives FormType, ErrorMessage, Fyear, MonthId, gstin and unitcode by
        /// position, so they land in errorCode, alias, lineNumber, recordNumber, documentNumber and
        /// identifier.
        /// </summary>
        public DataSet GetStagingErrorDetailsData(string FormType, string ErrorMessage, int MonthId, int Fyear, string gstin,string unitcode, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            if (connectionString.Length > 0)
            {
                try
                {
                    string strSelect = BuildErrorMessage(FormType, ErrorMessage, Fyear, MonthId, gstin, unitcode);

                    if (TryFillAdapter(strSelect))
                    {
                        ((dynamic)dataAdapter).Fill(ds);
                        ((dynamic)logger).Close();
                        // The result table name, StagingErrorDetails, is a different resource from
                        // the one used by the summary query.
                        ds.Tables[0].TableName = Resource.StagingErrorDetails;
                        webexception.RequestComplete(EnumWebResultType.Successfully);
                    }
                    else
                    {
                        webexception.RequestComplete(EnumWebResultType.NoRecord);
                    }
                }
                catch(Exception e)
                {
                    ((dynamic)logger).Close();
                    // Failure handling matches the summary query: the error is written to the text
                    // file, copied to WebtError and reported as NoRecord.
                    File.AppendAllText(Environment.CurrentDirectory + "\\VisalResultLogger.txt", ":" + e.Message + ((dynamic)logger).State + Environment.NewLine);
                    webexception.WebtError = e.Message;
                    webexception.RequestComplete(EnumWebResultType.NoRecord);
                }
            }
            ds.RemotingFormat = System.Data.SerializationFormat.Xml;
            return ds;
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a quoted SQL literal; for example,
        /// A'B becomes A''B. Other characters are left as they are, and null is returned as null.
        /// </summary>
        private static string EscapeSql(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }
    }
}
