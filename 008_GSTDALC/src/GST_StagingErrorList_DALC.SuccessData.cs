/*
 * Builds and runs a summary query over one staging source chosen from the form type, returning the
 * rows in a DataSet with its first table renamed and the outcome written to webexception's
 * ErrorCode. A chain of ChangeWord comparisons maps the form type to a ReturnPeriod_Type, and a
 * providerName equal to of_Sku_GSTR2_Format remaps three of them. A WHERE clause is then grown
 * from the month, year, gstin and unitcode filters plus a group-by. The final statement is either
 * that clause after a provider-specific prefix, or a larger concatenation used when value columns
 * are shown. The query runs through TryFillAdapter and the shared dataAdapter, and the logger is
 * closed after a fill or a caught failure.
 */
using System;
using System.Linq;
using System.Data;
using System.IO;
using System.Runtime;
using GSTUtility;
using GSTEntity;
using GSTDALC;
using WebtelException;
using WebGSTUtil;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// When connectionString is empty nothing runs: the DataSet comes back empty and
        /// webexception's ErrorCode is left as the caller passed it.
        /// </summary>
        public DataSet GetStagingSuccessData(string FormType, int Fyear, int MonthId, string gstin, string unitcode, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            String ReturnPeriod_Type = string.Empty;
            // Every recognised form type sets both flags to true. An unrecognised one leaves
            // ReturnPeriod_Type empty and both flags false, so the query is just the prefix, the
            // base clause, the gstin filter and the group-by.
            bool ShowCountCol = false;
            bool ShowValueCol = false;
            // FormType is trimmed before each comparison, and it is read before the try block, so
            // a null FormType throws to the caller.
            if (FormType.Trim() == ChangeWord.of_qpz_FormNumber)
            {
                ReturnPeriod_Type = ChangeWord.Group8;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_qva_Number)
            {
                ReturnPeriod_Type = ChangeWord.Group2;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_Qpa_B2C)
            {
                ReturnPeriod_Type = ChangeWord.of_Qsa_B2CS;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.Qsj_Amendment)
            {
                ReturnPeriod_Type = ChangeWord.SubGroup2;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_Qsb_B2CS)
            {
                ReturnPeriod_Type = ChangeWord.of_qvc_nilRated;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.Qvj_HSNSummary)
            {
                ReturnPeriod_Type = ChangeWord.of_qvk_Hsn;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_Qvm_Advances)
            {
                ReturnPeriod_Type = ChangeWord.of_Qvn_ADVANCES;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_Qvo_Hsn_Summary_v1)
            {
                ReturnPeriod_Type = ChangeWord.of_qvq_Hsn_P1;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_qvr_Advance_Adjustment)
            {
                ReturnPeriod_Type = ChangeWord.of_qvs_Adjustment_Liability;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.Qvt_SupLiability)
            {
                ReturnPeriod_Type = ChangeWord.of_qvu_Liability_Pay;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.Qvv_ITCRecon)
            {
                ReturnPeriod_Type = ChangeWord.of_qvw_ITC;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.Qwj_SupPaidITC)
            {
                ReturnPeriod_Type = ChangeWord.of_qvx_Paid;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            else if (FormType.Trim() == ChangeWord.of_qvy_Imports)
            {
                ReturnPeriod_Type = ChangeWord.of_qvz_ITCImports;
                ShowCountCol = true;
                ShowValueCol = true;
            }
            // This runs after the first chain, so for these three form types the GSTR2 mapping
            // replaces the ReturnPeriod_Type set above while both flags stay true.
            if (Convert.ToString(providerName).Trim() == ChangeWord.of_Sku_GSTR2_Format)
            {
                if (FormType.Trim() == ChangeWord.of_qva_Number)
                {
                    ReturnPeriod_Type = ChangeWord.of_Qqn_Impdc;
                    ShowCountCol = true;
                    ShowValueCol = true;
                }
                else if (FormType.Trim() == ChangeWord.of_Qpa_B2C)
                {
                    ReturnPeriod_Type = ChangeWord.of_Qus_Debit_Credit;
                    ShowCountCol = true;
                    ShowValueCol = true;
                }
                else if (FormType.Trim() == ChangeWord.Qsj_Amendment)
                {
                    ReturnPeriod_Type = ChangeWord.of_Qwy_Docss;
                    ShowCountCol = true;
                    ShowValueCol = true;
                }
            }
            string SelectQry = "";
            string WhereCaluse = ChangeWord.Qxa_WhereCheck;
            if (connectionString.Length > 0)
            {
                try
                {
                    // Single quotes are doubled because both values are pasted into the WHERE
                    // text. A null gstin stays null, and the later gstin.Trim() then throws; the
                    // catch reports that as Qwc_InvalidConst.
                    gstin = gstin == null ? null : gstin.Replace("'", "''");
                    unitcode = unitcode == null ? null : unitcode.Replace("'", "''");
                    // Month and year filters are added only for positive values and never for the
                    // of_Qvn_ADVANCES source; for example, MonthId 0 with a positive Fyear adds
                    // just the year clause.
                    if (MonthId > 0)
                    {
                        WhereCaluse = WhereCaluse + (ReturnPeriod_Type == ChangeWord.of_Qvn_ADVANCES ? "" : ChangeWord.AndMonth + MonthId + ChangeWord.Equals_Space);
                    }
                    if (Fyear > 0)
                    {
                        WhereCaluse = WhereCaluse + (ReturnPeriod_Type == ChangeWord.of_Qvn_ADVANCES ? "" : ChangeWord.AndDisplayYear + Fyear + ChangeWord.Equals_Space);
                    }
                    // Both provider branches build the same WHERE text and differ only in the
                    // prefix placed in SelectQry. That prefix matters only when ShowValueCol is
                    // false, because the value-column path replaces SelectQry entirely.
                    if (Convert.ToString(providerName).Trim() == ChangeWord.of_Sku_GSTR2_Format)
                    {
                        if (ShowCountCol)
                        {
                            // For a specific gstin, a non-empty unitcode adds a unit filter, using
                            // Qvp_AndDivision for the imports form and Qvr_AndRoleUnit otherwise.
                            // For the of_Gstin_All value only the unit filter is added, and
                            // nothing at all when unitcode is empty.
                            if (gstin.Trim() != ChangeWord.of_Gstin_All)
                            {
                                if (FormType.Trim() == ChangeWord.of_qvy_Imports)
                                {
                                    WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length <= 0 ? ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG : ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvp_AndDivision + unitcode + ChangeWord.Qvx_CheckStaginG);
                                }
                                else
                                {
                                    WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length <= 0 ? ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG : ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvr_AndRoleUnit + unitcode + ChangeWord.Qvx_CheckStaginG);
                                }
                            }
                            else if (FormType.Trim() == ChangeWord.of_qvy_Imports)
                            {
                                WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length > 0 ? ChangeWord.Qvw_AndUnit + unitcode + ChangeWord.Qvx_CheckStaginG : "");
                            }
                            else
                            {
                                WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length > 0 ? ChangeWord.Qwh_AndUnitCode + unitcode + ChangeWord.Qvx_CheckStaginG : "");
                            }
                        }
                        else if (gstin.Trim() != ChangeWord.of_Gstin_All)
                        {
                            WhereCaluse = WhereCaluse + ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG;
                        }
                        SelectQry = ChangeWord.Qwz_Empty + ReturnPeriod_Type;
                    }
                    else
                    {
                        if (ShowCountCol)
                        {
                            if (gstin.Trim() != ChangeWord.of_Gstin_All)
                            {
                                if (FormType.Trim() == ChangeWord.of_qvy_Imports)
                                {
                                    WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length <= 0 ? ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG : ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvp_AndDivision + unitcode + ChangeWord.Qvx_CheckStaginG);
                                }
                                else
                                {
                                    WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length <= 0 ? ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG : ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvr_AndRoleUnit + unitcode + ChangeWord.Qvx_CheckStaginG);
                                }
                            }
                            else if (FormType.Trim() == ChangeWord.of_qvy_Imports)
                            {
                                WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length > 0 ? ChangeWord.Qvw_AndUnit + unitcode + ChangeWord.Qvx_CheckStaginG : "");
                            }
                            else
                            {
                                WhereCaluse = WhereCaluse + (Convert.ToString(unitcode).Length > 0 ? ChangeWord.Qwh_AndUnitCode + unitcode + ChangeWord.Qvx_CheckStaginG : "");
                            }
                        }
                        else if (gstin.Trim() != ChangeWord.of_Gstin_All)
                        {
                            WhereCaluse = WhereCaluse + ChangeWord.AndRoleGSTIN + gstin.Trim() + ChangeWord.Qvx_CheckStaginG;
                        }
                        SelectQry = ChangeWord.qvz + ReturnPeriod_Type;
                    }
                    // The group-by is appended last, so every filter has to be added before this
                    // line.
                    WhereCaluse = WhereCaluse + ChangeWord.Qwa_GroupBy;
                    // The value-column query is assembled from constants in a fixed order,
                    // repeating ReturnPeriod_Type and the full WHERE text twice, with CountValue
                    // and TaxValValue placed between them. of_Qpa_B2C and Qsj_Amendment swap both
                    // defaults, and in the GSTR2 format of_qva_Number swaps CountValue alone.
                    if (ShowValueCol)
                    {
                        String CountValue = ChangeWord.Dvv_ValuesCheck;
                        String TaxValValue = ChangeWord.Rcv_Like;
                        if (FormType.Trim() == ChangeWord.of_Qpa_B2C || FormType.Trim() == ChangeWord.Qsj_Amendment)
                        {
                            CountValue = ChangeWord.Nts_EmptyInv;
                            TaxValValue = ChangeWord.Row_EmptyInvv;
                        }
                        if (Convert.ToString(providerName).Trim() == ChangeWord.of_Sku_GSTR2_Format)
                        {
                            if (FormType.Trim() == ChangeWord.of_qva_Number)
                            {
                                CountValue = ChangeWord.Nts_NumberInv;
                            }
                        }
                        SelectQry = string.Concat(new string[] { ChangeWord.of_Sqc_SELECT, ReturnPeriod_Type, WhereCaluse, ChangeWord.of_nem_UNION_, CountValue, ChangeWord.os, TaxValValue, ChangeWord.of_get_UNION_, ReturnPeriod_Type, WhereCaluse, ChangeWord.Qvy_CheckTrim, CountValue, ChangeWord.Qsq_DISPLAYVALUE, CountValue, ChangeWord.Qvu_Orderby });
                    }
                    else
                    {
                        SelectQry = SelectQry + WhereCaluse;
                    }
                    // dataAdapter is filled only after TryFillAdapter returns true for this query.
                    // The logger is closed on that path but not when TryFillAdapter returns false.
                    if (TryFillAdapter(SelectQry))
                    {
                        dataAdapter.Fill(ds);
                        logger.Close();
                        // Only the first table is renamed, to the Qvv_CheckSt name.
                        ds.Tables[0].TableName = ChangeWord.Qvv_CheckSt;
                        webexception.ErrorCode = ChangeWord.Qwb_ValidConst;
                    }
                    else
                    {
                        webexception.ErrorCode = ChangeWord.Qwc_InvalidConst;
                    }
                }
                catch (Exception ex)
                {
                    logger.Close();
                    // Errors are appended to a file under the install directory, with the message
                    // followed by logger.DataSource, and the message is also copied to ErrorMsg.
                    File.AppendAllText(RegFunctions.GetInstallDirectory() + ChangeWord.qwd, ChangeWord.Qwf_ErrorSp + ex.Message + logger.DataSource + Environment.NewLine);
                    webexception.ErrorMsg = ex.Message;
                    webexception.ErrorCode = ChangeWord.Qwc_InvalidConst;
                }
            }
            // Set on every return path, including the empty DataSet.
            ds.RemotingFormat = SerializationFormat.Xml;
            return ds;
        }
    }
}
