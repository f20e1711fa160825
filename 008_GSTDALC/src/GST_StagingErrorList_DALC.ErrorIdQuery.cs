/*
 * Builds one query string for reading staging error entries by choosing a table group from a
 * trimmed location-type code and joining fixed text fragments around it. BuildStagingErrorId first
 * maps the code to a group and to a flag saying whether serial-number additional info may filter
 * the rows. When the providerName member matches a fixed value, it swaps in provider-specific
 * groups. It then appends row-count limits, picks the select fragment for the group, adds category
 * and label conditions, and closes with an end fragment. Nothing is executed here; the caller
 * receives only the text.
 */
using System;
using System.Data.SqlClient;
using GSTEntity;
using System.Data.Common;
using WebGSTUtil;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region "CRUD sample query.."
        /// <summary>
        /// Returns the select fragment, then the group name, then the filter text. When the code
        /// matches none of the listed values, the group stays empty and no select is chosen, so
        /// only the filter fragments are returned. Zero or negative limits add no row-count
        /// condition.
        /// </summary>
        private string BuildStagingErrorId(string sUploadingLocTypeCode,int iMaxAddLines,int iMaxGoodsItems,string sSerialNumAddInvCategory,string sSerialNumAddInvLabel)
                {
                    string sQuery = string.Empty;
                    string sTblGroup = string.Empty;
                    bool bIncludeSerialNumAddInfo = false;
                    // Each branch trims the code again, so " 110 " and "110" map the same way.
                    // Matching is exact and case-sensitive after trimming.
                    if (sUploadingLocTypeCode.Trim().Equals("901"))
                    {
                        sTblGroup = "HDR";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("110"))
                    {
                        sTblGroup = "ITM";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("500"))
                    {
                        sTblGroup = "TST";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("600"))
                    {
                        sTblGroup = "TXP";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("310"))
                    {
                        // ADD, RCL and LAC are the only groups with serial-number info turned off.
                        // For them, only the DEBIT-REMAINING category can still add a condition,
                        // never the label on its own.
                        sTblGroup = "ADD";
                        bIncludeSerialNumAddInfo = false;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("320"))
                    {
                        sTblGroup = "OTH";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("340"))
                    {
                        sTblGroup = "CNL";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("410"))
                    {
                        sTblGroup = "EXP";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("420"))
                    {
                        sTblGroup = "SAD";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("520"))
                    {
                        sTblGroup = "RFD";
                        bIncludeSerialNumAddInfo = true;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("540"))
                    {
                        sTblGroup = "RCL";
                        bIncludeSerialNumAddInfo = false;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("130"))
                    {
                        sTblGroup = "LAC";
                        bIncludeSerialNumAddInfo = false;
                    }
                    else if (sUploadingLocTypeCode.Trim().Equals("122"))
                    {
                        sTblGroup = "DOC";
                        bIncludeSerialNumAddInfo = true;
                    }

                    // Only codes 110, 500 and 600 change under this provider check. Every other
                    // code, including 901, keeps its group, though the HDR group later picks a
                    // provider-specific select.
                    bool bIsProvider = Convert.ToString(providerName).ToUpper().Trim().Equals("{PROVIDER}");
                    if (bIsProvider)
                    {
                        if (sUploadingLocTypeCode.Trim().Equals("110"))
                        {
                            sTblGroup = "{ITM_PROVIDER}";
                            bIncludeSerialNumAddInfo = true;
                        }
                        else if (sUploadingLocTypeCode.Trim().Equals("500"))
                        {
                            sTblGroup = "{TST_PROVIDER}";
                            bIncludeSerialNumAddInfo = true;
                        }
                        else if (sUploadingLocTypeCode.Trim().Equals("600"))
                        {
                            sTblGroup = "{TXP_PROVIDER}";
                            bIncludeSerialNumAddInfo = true;
                        }
                    }

                    // The CNL group never receives goods-item or additional-line limits. For every
                    // other group, a positive limit appends its value between a limit fragment and
                    // a closing fragment, with goods items first.
                    string sFilter = "{FILTER}";
                    if (iMaxGoodsItems > 0)
                    {
                        sFilter = sFilter + (sTblGroup.Equals("CNL") ? "" : "{GOODS_ITEMS_FILTER}" + iMaxGoodsItems + "{FILTER_VALUE_END}");
                    }
                    if (iMaxAddLines > 0)
                    {
                        sFilter = sFilter + (sTblGroup.Equals("CNL") ? "" : "{ADD_LINES_FILTER}" + iMaxAddLines + "{FILTER_VALUE_END}");
                    }

                    string sSelect = null;
                    // bAppendLabelOnly decides whether a label may filter without the
                    // DEBIT-REMAINING category. CNL, RFD, RCL and LAC turn it off, and DOC swaps
                    // in its own label fragments.
                    bool bAppendLabelOnly = true;
                    string sLabelFilter = "{LABEL_FILTER}";
                    string sLabelOnlyFilter = "{LABEL_ONLY_FILTER}";
                    if (sTblGroup.Equals("HDR"))
                    {
                        sSelect = bIsProvider ? "{SELECT_HDR_PROVIDER}" : "{SELECT_HDR}";
                    }
                    else if (sTblGroup.Equals("ITM"))
                    {
                        sSelect = "{SELECT_ITM}";
                    }
                    else if (sTblGroup.Equals("TST"))
                    {
                        sSelect = "{SELECT_TST}";
                    }
                    else if (sTblGroup.Equals("TXP"))
                    {
                        sSelect = "{SELECT_TXP}";
                    }
                    else if (sTblGroup.Equals("{ITM_PROVIDER}"))
                    {
                        sSelect = "{SELECT_ITM_PROVIDER}";
                    }
                    else if (sTblGroup.Equals("{TST_PROVIDER}"))
                    {
                        // Provider TST and TXP groups reuse the ordinary select fragments; only
                        // the appended group name differs.
                        sSelect = "{SELECT_TST}";
                    }
                    else if (sTblGroup.Equals("{TXP_PROVIDER}"))
                    {
                        sSelect = "{SELECT_TXP}";
                    }
                    else if (sTblGroup.Equals("ADD") || sTblGroup.Equals("OTH"))
                    {
                        sSelect = "{SELECT_ADD_OTH}";
                    }
                    else if (sTblGroup.Equals("CNL"))
                    {
                        sSelect = "{SELECT_CNL}";
                        bAppendLabelOnly = false;
                    }
                    else if (sTblGroup.Equals("EXP"))
                    {
                        sSelect = "{SELECT_EXP}";
                    }
                    else if (sTblGroup.Equals("SAD"))
                    {
                        sSelect = "{SELECT_SAD}";
                    }
                    else if (sTblGroup.Equals("RFD") || sTblGroup.Equals("RCL"))
                    {
                        sSelect = "{SELECT_RFD_RCL}";
                        bAppendLabelOnly = false;
                    }
                    else if (sTblGroup.Equals("LAC"))
                    {
                        sSelect = "{SELECT_LAC}";
                        bAppendLabelOnly = false;
                    }
                    else if (sTblGroup.Equals("DOC"))
                    {
                        sSelect = "{SELECT_DOC}";
                        sLabelFilter = "{DOC_LABEL_FILTER}";
                        sLabelOnlyFilter = "{DOC_LABEL_ONLY_FILTER}";
                    }

                    // Category and label conditions are appended only when a select fragment was
                    // chosen, so an unmatched code gets none of them.
                    if (sSelect != null)
                    {
                        string sCategory = sSerialNumAddInvCategory.ToUpper().Trim();
                        // The category is upper-cased and trimmed before the comparison, so
                        // "debit-remaining " matches, and that upper-cased form is what gets
                        // written into the filter.
                        bool bIsDebitRemaining = "DEBIT-REMAINING".Trim().Equals(sCategory);
                        int iLabelLength = Convert.ToString(sSerialNumAddInvLabel).Length;
                        if (bIncludeSerialNumAddInfo)
                        {
                            if (bIsDebitRemaining)
                            {
                                if (iLabelLength <= 0)
                                {
                                    sFilter = sFilter + "{CATEGORY_FILTER}" + sCategory + "{VALUE_END}";
                                }
                                else
                                {
                                    // Single quotes in the label are doubled, as in SQL string
                                    // literals, before the label is placed in the text.
                                    sFilter = sFilter + "{CATEGORY_FILTER}" + sCategory + sLabelFilter + sSerialNumAddInvLabel.Replace("'", "''") + "{VALUE_END}";
                                }
                            }
                            else if (bAppendLabelOnly && iLabelLength > 0)
                            {
                                // With any other category, a non-empty label is added through the
                                // label-only fragment unless the group has bAppendLabelOnly turned
                                // off; an empty label adds nothing.
                                sFilter = sFilter + sLabelOnlyFilter + sSerialNumAddInvLabel.Replace("'", "''") + "{VALUE_END}";
                            }
                        }
                        else if (bIsDebitRemaining)
                        {
                            // Groups without serial-number info still accept the DEBIT-REMAINING
                            // category, but their label is ignored.
                            sFilter = sFilter + "{CATEGORY_FILTER}" + sCategory + "{VALUE_END}";
                        }
                        // The group name follows the select fragment directly, with no separator
                        // between them.
                        sQuery = sSelect + sTblGroup;
                    }

                    // The end fragment is added in every case, including when no select was
                    // chosen.
                    sFilter = sFilter + "{QUERY_END}";
                    sQuery = sQuery + sFilter;

                    return sQuery;

                }
        #endregion
    }
}
