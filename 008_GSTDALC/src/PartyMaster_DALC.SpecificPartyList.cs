/*
 * Builds one query text for a party list of an assessee, premise, financial year and month, runs
 * it, and returns the rows as a DataSet. GetSpecificPartylist first picks a block by the return
 * type. For all but ANX1 and ANX2 it then picks a set of query fragments by the application-wide
 * party master type and party level read from ApplicationRegistration_DALC. The chosen qryObject
 * fragments and the caller's values are concatenated into a single string, stored under
 * qryObject.SQLQuery in the requestParams member, and handed to dbTransaction.GetDataSetWithParam.
 * Any exception is caught and logged, and the method returns whatever DataSet it holds at that
 * point.
 */
#region++++NameSpaces
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using GSTUtility;
using WebtelException;
using GSTEntity;
#endregion
namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Returns the rows from one concatenated query for the given assessee, premise, financial
        /// year and month. objReturnType picks the query family, and for most families two static
        /// settings on ApplicationRegistration_DALC pick the variant. Nothing here checks the
        /// arguments: they are written into the query text in their ToString forms, so a zero or
        /// negative id reaches the query unchanged. webexception is not set here; it is only passed
        /// on to the data call by reference.
        /// </summary>
        public DataSet GetSpecificPartylist(double Assesseeid, double PremiseId, int FYear, int MonthId, ReturnType objReturnType, ref WebtelException.WebtelException webexception)
        {
            // Created up front so the caller receives an empty, non-null DataSet if anything
            // throws before or inside the data call; the catch block does not replace it.
            DataSet dataset = new DataSet();
            // A fresh dictionary per call is needed because every branch below uses Add, which
            // throws on a duplicate key. A dictionary left from an earlier call would already hold
            // qryObject.SQLQuery, and the next Add would fail into the catch block.
            requestParams = new Dictionary<string, string>();
            // The try covers query building, execution and the success log, so a failure in any of
            // them ends in the logging catch below rather than reaching the caller.
            try
            {

                // Both sides are cast to int, so this is a numeric comparison of the enum values.
                // The blocks are tested in the order GSTR1A, GSTR2A, ANX1, ANX2, GSTR4, and any
                // other value falls to the final else.
                if ((int)ReturnType.GSTR1A == (int)objReturnType)
                {
                    // Read at call time from a static setting, so two calls with identical
                    // arguments can produce different queries if the setting changes between them.
                    // Any party master type other than B2BTransaction takes the else branch, which
                    // uses fragments ending in _pr and, in places, the View variants of the
                    // parameter fragments.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.B2BTransaction)
                    {
                        // GlobalPartyLevel is compared through its integer value against GSPData
                        // members. A level matches a case whenever its number equals that GSPData
                        // value, and any unmatched number, including one with no named member,
                        // falls to default.
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            // GSTIN view has three segments, each made of one procedure fragment
                            // followed by the assessee, premise, year and month in that order. It
                            // is closed by GSTINViewQueryEnd and has no interstate segment.
                            case (int)GSPData.GstinDataView:
                                // string.Concat calls ToString on every argument and joins them
                                // with no separator, so the fragments must carry any spacing or
                                // punctuation themselves. With Assesseeid 101, PremiseId 2, FYear
                                // 5 and MonthId 4, the first segment becomes the
                                // ProcedureOUTUSR_PARTY_GSTR1 text, then 101, the Premisesid text,
                                // 2, the FinancialYear text, 5, the FinancialMonth text and 4. The
                                // next two segments repeat the same four values after their own
                                // procedure fragment.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTINViewQueryEnd));
                                break;

                            // District view keeps the first two segments of the GSTIN view and
                            // replaces the third with the district KVat view. It ends with an
                            // interstate segment that receives only the assessee id before
                            // InterstateQueryEnd, so that last part is not narrowed by premise,
                            // year or month here.
                            case (int)GSPData.DistrictDataView:
                                // Assesseeid and PremiseId are doubles, so their text follows
                                // double formatting in the current culture: 101.0 prints as 101,
                                // while a fractional value keeps its decimal separator.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_District_KVatView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.InterstateQueryEnd));
                                break;
                            // Default adds PremisesCondition and PremiseId to the interstate
                            // segment, which is its only difference from the district view case.
                            default:
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_District_KVatView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.PremisesCondition, PremiseId, qryObject.InterstateQueryEnd));
                                break;
                        }
                    }
                    else
                    {
                        // Non-B2B GSTR1A variants start from the _pr district fragment, and their
                        // second segment takes PremisesidView instead of Premisesid before the
                        // premise id.
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // Same three-segment shape as the B2B GSTIN view, but closed with
                                // DistrictViewQueryEnd rather than GSTINViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Districtview_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.DistrictViewQueryEnd));
                                break;

                            // Differs from the case above only in the tail: instead of a closing
                            // fragment it adds the _pr interstate segment with the assessee id
                            // alone, closed by InterstateViewQueryEnd.
                            case (int)GSPData.DistrictDataView:
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Districtview_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view_pr, Assesseeid, qryObject.InterstateViewQueryEnd));
                                break;
                            default:
                                // Default here uses FinancialYearView in the first segment, and
                                // PremisesConditionView plus PremiseId in the interstate segment;
                                // the other segments match the district case.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Districtview_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYearView, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view_pr, Assesseeid, qryObject.PremisesConditionView, PremiseId, qryObject.InterstateViewQueryEnd));
                                break;
                        }
                    }

                    // Runs the single stored query, passing this instance and webexception. Any
                    // change the call makes to the exception holder reaches the caller through the
                    // ref parameter, and the returned DataSet replaces the empty one.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);

                    // Logged only when the call returns without throwing; a thrown exception skips
                    // this line and goes to the catch block.
                    logger.LogInfo(WebtelError, Getfilename());
                }
                else if ((int)ReturnType.GSTR2A == (int)objReturnType)
                {
                    // GSTR2A follows the same layout as GSTR1A: B2B or not, then GSTIN view,
                    // district view or default. It uses GSTR2-specific procedure fragments and
                    // union segments instead.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.B2BTransaction)
                    {
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // In the B2B GSTIN view the segments are the GSTR2 GSTIN view, the
                                // B2B union and the GSTIN union. Each gets the same assessee,
                                // premise, year and month, and the text is closed by
                                // GSTINViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTINViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // District and default cases use the GSTR2 fragment, the B2B union
                                // and the district union, then reuse the GSTR1 interstate
                                // fragment. As in GSTR1A, district passes only the assessee id to
                                // it, while default also passes PremisesCondition and PremiseId.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_DistrictUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.InterstateQueryEnd));
                                break;
                            default:
                                // Unlike the non-B2B default further down, this default keeps
                                // FinancialYear rather than FinancialYearView in its first
                                // segment.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_DistrictUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.PremisesCondition, PremiseId, qryObject.InterstateQueryEnd));
                                break;
                        }
                    }
                    else
                    {
                        // Non-B2B GSTR2A variants switch to _pr fragments, with
                        // ProcedureOUTUSR_PARTY_GSTR2_Union_pr as the second segment in the GSTIN
                        // and district cases.
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // Closed by GSTR2DistrictViewQueryEnd rather than
                                // GSTINViewQueryEnd, although the level is the GSTIN view.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_GSTINView_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_Union_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTR2DistrictViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // District view starts with the _pr district fragment and ends
                                // with the GSTR2 _pr interstate segment, which gets only the
                                // assessee id before InterstateViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_DistrictView_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_Union_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_Interstate_view_pr, Assesseeid, qryObject.InterstateViewQueryEnd));
                                break;
                            default:
                                // Default uses the plain B2B union rather than the _pr union and
                                // FinancialYearView in the first segment. It passes
                                // PremisesConditionView with PremiseId in the interstate segment.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYearView, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR2_Interstate_view_pr, Assesseeid, qryObject.PremisesConditionView, PremiseId, qryObject.InterstateViewQueryEnd));
                                break;
                        }
                    }

                    // Same execution and success logging as the other blocks; only the query text
                    // differs.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);

                    logger.LogInfo(WebtelError, Getfilename());
                }
                else if ((int)ReturnType.ANX1 == (int)objReturnType)
                {
                    // ANX1 ignores both static settings and builds one segment from the ANX1
                    // fragment and the ANX_-prefixed parameter fragments, closed by ANX_QueryEnd.
                    // With Assesseeid 101, PremiseId 2, FYear 5 and MonthId 4, the values appear
                    // in that order, each after its fragment.
                    requestParams.Add(qryObject.SQLQuery, string.Concat(
                        qryObject.Procedure_ANX1_HSNSACMaster, Assesseeid, qryObject.ANX_Premisesid, PremiseId, qryObject.ANX_FinancialYear, FYear, qryObject.ANX_FinancialMonth, MonthId,
                        qryObject.ANX_QueryEnd));

                    // Executes the one-segment query under the same key as the larger branches, so
                    // GetDataSetWithParam gets the same dictionary shape whatever the return type.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);

                    logger.LogInfo(WebtelError, Getfilename());
                }
                else if ((int)ReturnType.ANX2 == (int)objReturnType)
                {
                    // ANX2 has the same single-segment shape as ANX1 and differs only in its
                    // leading procedure fragment, Procedure_ANX2_HSNlist.
                    requestParams.Add(qryObject.SQLQuery, string.Concat(
                        qryObject.Procedure_ANX2_HSNlist, Assesseeid, qryObject.ANX_Premisesid, PremiseId, qryObject.ANX_FinancialYear, FYear, qryObject.ANX_FinancialMonth, MonthId,
                        qryObject.ANX_QueryEnd));

                    // Result and logging behave as in the ANX1 block.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);

                    logger.LogInfo(WebtelError, Getfilename());
                }


                else if ((int)ReturnType.GSTR4 == (int)objReturnType)
                {
                    // GSTR4 mirrors the three-level structure of GSTR1A and GSTR2A with
                    // liability-detail fragments. In the B2B cases it reuses the shared GSTIN
                    // union, district union and GSTR1 interstate fragments.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.B2BTransaction)
                    {
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // GSTIN view has liability GSTIN view, liability union and GSTIN
                                // union segments, closed by GSTINViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTINViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // In district view the interstate segment receives the assessee id
                                // only. Default below adds PremisesCondition and PremiseId,
                                // matching the pattern of the other return types.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_DistrictUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.InterstateQueryEnd));
                                break;
                            default:
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_DistrictUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.PremisesCondition, PremiseId, qryObject.InterstateQueryEnd));
                                break;
                        }
                    }
                    else
                    {
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // The non-B2B GSTIN view passes PremisesidView to the liability
                                // union segment and closes with LiabilityDistrictViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.LiabilityDistrictViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // District view is the only GSTR4 case that uses the _pr liability
                                // union, and it opens with the district _pr liability fragment. It
                                // ends with the _pr liability interstate segment, which is given
                                // only the assessee id.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_DistrictView_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Interstate_view_pr, Assesseeid, qryObject.InterstateViewQueryEnd));
                                break;
                            default:
                                // Default uses FinancialYearView in the first segment and
                                // PremisesConditionView with PremiseId in the interstate segment,
                                // like the non-B2B defaults of GSTR1A and GSTR2A.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYearView, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Union, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_liabilitydetail_Interstate_view_pr, Assesseeid, qryObject.PremisesConditionView, PremiseId, qryObject.InterstateViewQueryEnd));
                                break;
                        }
                    }
                    // Runs the GSTR4 query; an exception thrown here leaves the initial empty
                    // DataSet as the result.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);
                    logger.LogInfo(WebtelError, Getfilename());
                }
                else
                {

                    // The final else serves every return type not matched above and builds the
                    // longest queries, six or seven segments. These add KVat, B2B and GSTIN union
                    // segments after the GSTR1 segments.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.B2BTransaction)
                    {
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // In this B2B GSTIN view the fifth segment, the B2B union, takes
                                // PremisesidView while the other five take Premisesid. The text
                                // closes with GSTINViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTINViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // District view swaps the GSTIN view segment for the district KVat
                                // view and appends the GSTR1 interstate segment with the assessee
                                // id only, giving seven segments.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_District_KVatView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.InterstateQueryEnd));
                                break;
                            default:
                                // Default is the district case plus PremisesCondition and
                                // PremiseId in the interstate segment.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_District_KVatView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Interstate_view, Assesseeid, qryObject.PremisesCondition, PremiseId, qryObject.InterstateQueryEnd));
                                break;
                        }
                    }
                    else
                    {
                        switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                        {
                            case (int)GSPData.GstinDataView:
                                // The non-B2B GSTIN view starts with the GSTR1 _pr fragment and
                                // passes PremisesidView to both the district view and B2B union
                                // segments. It closes with GSTR1DistrictViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.GSTR1DistrictViewQueryEnd));
                                break;

                            case (int)GSPData.DistrictDataView:
                                // District view opens with the district _pr fragment and the GSTR1
                                // _pr union. It ends with the KVat _pr interstate segment, which
                                // gets only the assessee id before InterstateViewQueryEnd.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_Union_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVat_Interstate_view_pr, Assesseeid, qryObject.InterstateViewQueryEnd));
                                break;
                            default:
                                // Default uses FinancialYearView in the first segment and, unlike
                                // the GSTIN view case, plain Premisesid in the district view
                                // segment. The KVat _pr interstate segment takes
                                // PremisesConditionView and PremiseId.
                                requestParams.Add(qryObject.SQLQuery, string.Concat(
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_pr, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYearView, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_DistrictView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_GSTINView, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVatUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_B2BUnion, Assesseeid, qryObject.PremisesidView, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTINUnion, Assesseeid, qryObject.Premisesid, PremiseId, qryObject.FinancialYear, FYear, qryObject.FinancialMonth, MonthId,
                                    qryObject.ProcedureOUTUSR_PARTY_GSTR1_KVat_Interstate_view_pr, Assesseeid, qryObject.PremisesConditionView, PremiseId, qryObject.InterstateViewQueryEnd));
                                break;
                        }
                    }

                    // Executes whichever of the six variants above was stored.
                    dataset = dbTransaction.GetDataSetWithParam(this, requestParams, ref webexception);

                    logger.LogInfo(WebtelError, Getfilename());
                }
            }
            catch (Exception ex)
            {
                // The exception is not rethrown, so callers see only the returned DataSet and
                // whatever the ref parameter holds. Both log calls take WebtelError first: this
                // one records the qryObject.ErrorOccurred text, the next the exception text
                // formatted by ExceptionUtility.
                logger.LogInfo(WebtelError, qryObject.ErrorOccurred);
                logger.LogError(WebtelError, ExceptionUtility.FormatErrorMessage(ex));
            }
            // After a caught exception this is the DataSet the variable held at that point, which
            // is the empty one created at the start unless the data call had already returned.
            return dataset;
        }
    }
}
