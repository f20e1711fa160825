/*
 * Builds batches of query text for invoice, distribution, debit/credit note, summary and
 * adjustment views, and runs each batch through DataSetQuery.Execute_Dataset. Every public method
 * first replaces the shared LstQuery dictionary, then fills it with entries keyed by dbNames
 * members, and ends with one call to the executor. Each entry's value joins dbNames fragments with
 * the caller's ids, year and month. Several methods pick the list entry from global state in
 * ApplicationRegistration_DALC: the party master type, the party level and, for the buyer master,
 * the application data type. Exceptions thrown inside a method's try block are logged and
 * swallowed, so the caller gets back the empty DataSet the method created at its start.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using GSTUtility;
using BrasatiaException;
using RegistrationCommn;
using System.Data;
using System.Linq;
using Support;

namespace GSTDALC
{
    public    partial class GST_InputDistribution_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the entries for the current call. Every public method assigns a new dictionary to
        /// it before adding entries, so nothing carries over from an earlier call on the same
        /// instance. Keys are dbNames members, so assigning the same key twice in one method keeps
        /// only the last text.
        /// </summary>
        Dictionary<string, string> LstQuery;
        /// <summary>
        /// Passes the application object to BaseDALC and sets up nothing else. LstQuery stays null
        /// until one of the public methods assigns it.
        /// </summary>
        public GST_InputDistribution_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) 
        { 
        }

        /// <summary>
        /// Builds up to five entries: a list entry chosen by master type and level, a by-month
        /// entry, an optional form-status entry, an eligible or ineligible summary entry, and an
        /// optional eligibility count entry. All of them go to the executor in one call. Monthid is
        /// written as both the from-month and the to-month, so every range covers a single month.
        /// FormOpenType defaults to 1, and only the value 2 adds the form-status and count entries.
        /// </summary>
        public DataSet GetInvoiceList(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType = 1)
        {
            // Starts as an empty DataSet so that the method never returns null from its own code.
            // If anything in the try block throws, this empty set is what the caller receives.
            DataSet dsData = new DataSet();
            // Replaces any dictionary left by an earlier call, so that entries such as
            // FormStatusTable from a FormOpenType 2 call are not sent again on a later call that
            // does not add them.
            LstQuery = new Dictionary<string, string>();

            try
            {

                // The assessee master selects between three list tails by party level alone. Every
                // other master type is handled as the buyer master in the else branch, which also
                // consults ApplicationDatatype.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AssesseeMaster)
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // string.Concat joins the array items in order, calling ToString
                                // on each value. With Fyear 7, Monthid 4, AsseseeId 101 and
                                // Premiseid 5, the text runs AssesseeSelect, "7", FromMonthId,
                                // "4", ToMonthId, "4", Partyid, "101" and so on. A whole-number
                                // Double such as 101.0 prints as "101". This Division tail ends
                                // with DistrictID and adds no division or premise value.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DistrictID });
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                // The Location level adds a DivisionID fragment followed by
                                // AsseseeId, and AssesseePartyType at the end. No premise filter
                                // is appended beyond the shared PremiseidFilter part.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DivisionID,AsseseeId,dbNames.AssesseePartyType });
                                break;
                            }
                        default:
                            {
                                // Any level other than Division or Location lands here. It is the
                                // only assessee tail that appends both DivisionID with AsseseeId
                                // and PremiseID with Premiseid before AssesseePartyType.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DivisionID,AsseseeId,dbNames.PremiseID,Premiseid,dbNames.AssesseePartyType });
                                break;
                            }

                    }
                else// buyer master level
                {
                    // The buyer branch keeps the same shared head (BuyerSelect, year, month range,
                    // party, premise and filters) and varies only the tail, chosen by party level
                    // and then by ApplicationDatatype.
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // ApplicationDatatype values other than Head or Branch match no
                                // case. LstQuery then has no ListTable entry, and the executor
                                // receives only the entries added after this switch.
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // At the Division level, Head and Branch differ only
                                            // in the final fragment, DistrictHead or
                                            // DistrictBranch. Neither appends a buyer division or
                                            // premise value.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.DistrictHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.DistrictBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // The Location level adds BuyerDivisionID with
                                            // AsseseeId before the DivisionHead or DivisionBranch
                                            // fragment, so the party id appears both as the main
                                            // party and as the division value.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.BuyerDivisionID,AsseseeId,dbNames.DivisionHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.BuyerDivisionID,AsseseeId,dbNames.DivisionBranch});
                                              break;
                                        }
                                }
                                break;
                            }
                        default:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // The default level is the only buyer tail that also
                                            // appends BuyerPremiseID with Premiseid. Head ends
                                            // with ChargeHead here.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.BuyerDivisionID,AsseseeId,dbNames.BuyerPremiseID,Premiseid,dbNames.ChargeHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            // Branch at the default level ends with SubDivisionID
                                            // instead of ChargeHead. Its remaining tail matches
                                            // the Head case above.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                     dbNames.Partyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,
                                                                      dbNames.BuyerDivisionID,AsseseeId,
                                                                      dbNames.BuyerPremiseID,Premiseid,dbNames.SubDivisionID});
                                            break;
                                        }
                                }
                                break;
                            }

                    }

                }

                // This entry is added for every master type and level, after the list switch. It
                // starts with Proc_Invoice_ByMonth followed directly by AsseseeId, uses Premise_id
                // and FyearFilter rather than the list's fragment names, and ends with ReturnType.
                LstQuery[dbNames.ByMonthTable] = string.Concat(new object[]{ dbNames.Proc_Invoice_ByMonth,AsseseeId,
                                                                      dbNames.Premise_id,Premiseid,dbNames.FyearFilter,Fyear,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.ReturnType});


                // Only FormOpenType 2 adds FormStatusTable. With the default of 1, or any other
                // value, the batch has no form-status entry.
                if (FormOpenType == 2)
                {
                    LstQuery[dbNames.FormStatusTable] = string.Concat(new object[]{ dbNames.Proc_GET_cnt_monthly_as_per_formstatus, AsseseeId
                                                                     ,dbNames.Premise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.ReturnType});
                }


                // Only the exact value 1 counts as eligible. Zero, negative or any other value
                // takes the ineligible branch below.
                if (IsEligible == 1)
                {
                    // The eligible summary uses EligibleFromMonthId for the start of the month
                    // range and ends with EligibilityCreditID.
                    LstQuery[dbNames.EligibleTable] = string.Concat(new object[]{ dbNames.proc_invoicesummary_eligible,AsseseeId
                                                                      ,dbNames.EligiblePremiseid,Premiseid,
                                                                      dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleFromMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityCreditID});

                    // The count entry exists only for FormOpenType 2 and only alongside the
                    // summary for the same eligibility. Here it ends with EligibilityCreditFlag,
                    // not the ID fragment used just above.
                    if (FormOpenType == 2)
                    {
                        LstQuery[dbNames.EligibleCountTable] = string.Concat(new object[]{dbNames.proc_eligible_in_credit_count_for_chkfinalization,AsseseeId
                                                                      ,dbNames.EligiblePremise_id,Premiseid ,dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityCreditFlag});
                    }
                }
                else
                {
                    // The ineligible summary uses EligibleMonthId where the eligible summary uses
                    // EligibleFromMonthId, and it ends with EligibilityDebitID.
                    LstQuery[dbNames.EligibleTable] = string.Concat(new object[]{ dbNames.proc_invoicesummary_ineligible,AsseseeId
                                                                      ,dbNames.EligiblePremiseid,Premiseid,
                                                                      dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityDebitID});

                    if (FormOpenType == 2)
                    {
                        // Uses the debit count text with EligibilityDebitID, under the same
                        // FormOpenType 2 rule as the eligible side.
                        LstQuery[dbNames.EligibleCountTable] = string.Concat(new object[]{dbNames.proc_eligible_in_debit_count_for_chkfinalization,AsseseeId
                                                                      ,dbNames.EligiblePremise_id,Premiseid ,dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityDebitID});
                    }
                }

                // The executor receives this instance, the filled dictionary and webexception by
                // reference. Its return value replaces the empty DataSet.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);

            }
            catch (Exception ex)
            {
                // The failure is logged as an activity entry and as a formatted error entry, and
                // is not rethrown. This method logs nothing on success.
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            // Returns either the executor's result or, after a swallowed exception, the empty
            // DataSet made at the start.
            return dsData;
        }

        /// <summary>
        /// Follows the same master-type and level selection as GetInvoiceList, but with a single
        /// MonthId instead of a from/to range and with Dist-prefixed party and district fragments.
        /// After the list entry it always adds the by-month, distribution, objection and
        /// counter-credit entries. FormOpenType 2 changes only the eligibility filter fragment on
        /// the objection and counter-credit entries. This is the only one of the three FormOpenType
        /// methods that logs success.
        /// </summary>
        public DataSet GetDistributionList(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType = 1)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {

                // Unlike GetInvoiceList, each master-type branch also adds its own
                // DistByMonthTable entry, so the by-month text depends on the master type.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AssesseeMaster)
                {
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // The Division tail ends with DistDistrictID and adds no value
                                // after it. Monthid appears twice, after MonthId and after
                                // MonthIdFilter.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,
                                                                      dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.DistDistrictID});
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                // Location appends DistDivisionID with AsseseeId and then
                                // AssesseePartyType.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,
                                                                      dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.DistDivisionID,AsseseeId,dbNames.AssesseePartyType});
                                break;
                            }

                        default:
                            {
                                // The default level adds PremiseID with Premiseid between the
                                // division value and AssesseePartyType.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.AssesseeSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,
                                                                      dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.DistDivisionID,AsseseeId,dbNames.PremiseID,Premiseid,dbNames.AssesseePartyType});
                                break;
                            }

                    }

                    // Passes IsEligible after the IsActive fragment, so the eligibility flag fills
                    // that slot. Month comes last here, after the eligibility value.
                    LstQuery[dbNames.DistByMonthTable] = string.Concat(new object[]{ dbNames.Proc_Dist_ByMonth,AsseseeId,
                                                                      dbNames.DistPremiseid,Premiseid,dbNames.DistFyear,Fyear,
                                                                      dbNames.IsActive,IsEligible,dbNames.DistMonthId,Monthid});
                }
                else// buyer master level
                {
                    // Buyer tails follow the same level and Head/Branch pattern as GetInvoiceList,
                    // using DistBuyerDivisionID instead of BuyerDivisionID. An ApplicationDatatype
                    // that is neither Head nor Branch adds no ListTable entry.
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // Division Head ends with DistDistrictHead. The Branch
                                            // case below differs only by ending with
                                            // DistDistrictBranch.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistDistrictHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistDistrictBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // Location appends DistBuyerDivisionID with AsseseeId,
                                            // then DivisionHead, or DivisionBranch in the next
                                            // case.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistBuyerDivisionID,AsseseeId,dbNames.DivisionHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistBuyerDivisionID,AsseseeId,dbNames.DivisionBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        default:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // The default level appends both the division value
                                            // and BuyerPremiseID with Premiseid, ending with
                                            // ChargeHead for Head and SubDivisionID for Branch.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                     dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistBuyerDivisionID,AsseseeId,dbNames.BuyerPremiseID,Premiseid,dbNames.ChargeHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.BuyerSelect,Fyear,
                                                                     dbNames.MonthId,Monthid,
                                                                      dbNames.DistPartyid,AsseseeId
                                                                      ,dbNames.Premiseid,Premiseid,
                                                                      dbNames.Fyear,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                      dbNames.MonthIdFilter,Monthid,
                                                                      dbNames.DistBuyerDivisionID,AsseseeId,
                                                                      dbNames.BuyerPremiseID,Premiseid,dbNames.SubDivisionID});
                                            break;
                                        }

                                }
                                break;
                            }
                    }

                    // The buyer branch uses Proc_Dist_ByMonth_Buyer, but its parameter order
                    // matches the assessee by-month entry.
                    LstQuery[dbNames.DistByMonthTable] = string.Concat(new object[]{ dbNames.Proc_Dist_ByMonth_Buyer,AsseseeId,
                                                                      dbNames.DistPremiseid,Premiseid,dbNames.DistFyear,Fyear,
                                                                      dbNames.IsActive,IsEligible,dbNames.DistMonthId,Monthid});
                }

                // Added for every master type. IsEligible is passed after IsEligibleFilter, and
                // this entry is the same whatever FormOpenType is.
                LstQuery[dbNames.DistributionTable] = string.Concat(new object[] { dbNames.Proc_Distribution_By_monthlyData, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilter,IsEligible});

                // FormOpenType 2 filters objections with IsEligibleFilter. Any other value uses
                // IsEligibleFilterAll with the same IsEligible value, and the rest of the text is
                // identical.
                if (FormOpenType == 2)
                {
                    LstQuery[dbNames.ObjectionTable] = string.Concat(new object[] { dbNames.Proc_Objection_By_Monthlydata, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilter,IsEligible});
                }
                else
                {
                    LstQuery[dbNames.ObjectionTable] = string.Concat(new object[] { dbNames.Proc_Objection_By_Monthlydata, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilterAll,IsEligible});
                }

                // The counter-credit entry carries no month. FormOpenType 2 uses IsEligibleFilter
                // and other values use CounterIsEligibleFilter.
                if (FormOpenType == 2)
                {
                    LstQuery[dbNames.CounterCreditTable] = string.Concat(new object[] { dbNames.Proc_CounterCredit, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,
                                                                      dbNames.IsEligibleFilter,IsEligible});
                }
                else
                {
                    LstQuery[dbNames.CounterCreditTable] = string.Concat(new object[] { dbNames.Proc_CounterCredit, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,
                                                                      dbNames.CounterIsEligibleFilter,IsEligible});
                }

                // All five entries (list, by-month, distribution, objection and counter credit) go
                // to the executor in one call, apart from a list entry left out by the
                // ApplicationDatatype rule.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);

                // Logged only when Execute_Dataset returns without throwing. A problem reported
                // through webexception without an exception still reaches this line.
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXECUTED_SUCCESSFULLY);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

        /// <summary>
        /// Builds a single pending-event entry, with no dependence on master type or level.
        /// FormOpenType picks between two tails, and the test here is for 1 rather than 2.
        /// </summary>
        public DataSet GetDistributionListPending(Double AsseseeId, Double Premiseid, int Fyear,
            int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType = 1)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // Only FormOpenType 1 takes the short form. Any other value, such as 2 or 3,
                // appends SubDivisionPartyID. Elsewhere in the class, values other than 2 take the
                // default path.
                if (FormOpenType == 1)
                {
                    // IsEligible fills the PendingIsActive slot, as in the distribution by-month
                    // entry.
                    LstQuery[dbNames.PendingTable] = string.Concat(new object[]{dbNames.Proc_Dist_Penid_Event,AsseseeId
                                                                      ,dbNames.PendingPremiseid,Premiseid ,dbNames.PendingFyear,Fyear,dbNames.PendingMonthId,Monthid
                                                                      ,dbNames.PendingIsActive,IsEligible});
                }
                else
                {
                    LstQuery[dbNames.PendingTable] = string.Concat(new object[]{dbNames.Proc_Dist_Penid_Event,AsseseeId
                                                                      ,dbNames.PendingPremiseid,Premiseid ,dbNames.PendingFyear,Fyear,dbNames.PendingMonthId,Monthid
                                                                      ,dbNames.PendingIsActive,IsEligible,dbNames.SubDivisionPartyID});
                }

                // The dictionary holds exactly one entry, so the returned DataSet comes from the
                // pending-event text alone.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);

                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXECUTED_SUCCESSFULLY);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

        /// <summary>
        /// Builds the debit/credit note view for one month. It adds a list entry chosen by master
        /// type and level, then form-status, eligibility count, pending, distribution and objection
        /// entries. Ids arrive as long rather than Double, so they print as plain integers. DocType
        /// is a string and is escaped with EscapeSqlText where it is used.
        /// </summary>
        public DataSet GetDrCrList(long AsseseeId, long Premiseid, int Fyear, int Monthid, int IsEligible, string DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // The assessee level picks different list texts: Division uses gst_dr_list with
                // FromMonthId, Location uses gst_dr_list_range with DrFromMonthId, and the default
                // uses gst_dr_list with DrFromMonthId.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AssesseeMaster)
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // Here the year follows the list text directly, then party,
                                // premise and the single-month range. The tail is DrDistrictID
                                // with no value after it.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,dbNames.FromMonthId,Monthid,
                                                                     dbNames.ToMonthId,Monthid,dbNames.DrDistrictID});
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                // Location appends DivisionID with AsseseeId and
                                // AssesseePartyType, with the range starting at the DrFromMonthId
                                // fragment.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list_range,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.DrFromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DivisionID,AsseseeId,dbNames.AssesseePartyType});
                                break;
                            }
                        default:
                            {
                                // The default level appends both DivisionID with AsseseeId and
                                // PremiseID with Premiseid before AssesseePartyType.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.DrFromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DivisionID,AsseseeId,dbNames.PremiseID,Premiseid,dbNames.AssesseePartyType});
                                break;
                            }

                    }
                else// buyer master level
                {
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // All six buyer combinations use Proc_Dr_List_division_head and
                                // differ only in their tails. A data type that is neither Head nor
                                // Branch adds no ListTable entry.
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // Division Head and Branch end with DistrictHead or
                                            // DistrictBranch, with no buyer division or premise
                                            // value.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DistrictHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.DistrictBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // Location adds BuyerDivisionID with AsseseeId before
                                            // DivisionHead, or DivisionBranch in the next case.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.BuyerDivisionID,AsseseeId,dbNames.DivisionHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.BuyerDivisionID,AsseseeId,dbNames.DivisionBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        default:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // The default level adds both BuyerDivisionID and
                                            // BuyerPremiseID values, ending with ChargeHead or,
                                            // for Branch, SubDivisionID.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.BuyerDivisionID,AsseseeId,dbNames.BuyerPremiseID,Premiseid,dbNames.ChargeHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.Proc_Dr_List_division_head,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.BuyerDivisionID,AsseseeId,
                                                                      dbNames.BuyerPremiseID,Premiseid,dbNames.SubDivisionID});
                                            break;
                                        }
                                }
                                break;
                            }
                    }

                }

                // Unlike GetInvoiceList, the form-status entry is always added here, because this
                // method takes no FormOpenType.
                LstQuery[dbNames.FormStatusTable] = string.Concat(new object[]{dbNames.Proc_GET_cnt_monthly_as_per_formstatus,AsseseeId,dbNames.Premise_id,Premiseid,dbNames.FyearFilter,Fyear,
                                                      dbNames.FromMonthId,Monthid,dbNames.ToMonthId,Monthid,dbNames.ReturnType });

                // An IsEligible of exactly 1 selects the credit count with EligibilityCreditID.
                // Every other value selects the debit count with EligibilityDebitID.
                if (IsEligible == 1)
                {
                    LstQuery[dbNames.EligibleCountTable] = string.Concat(new object[]{dbNames.proc_eligible_in_credit_count_for_chkfinalization,AsseseeId
                                                                      ,dbNames.EligiblePremise_id,Premiseid ,dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityCreditID});
                }
                else
                {
                    // This branch uses proc_debit_count_for_chkfinalization, not the debit count
                    // text used in GetInvoiceList.
                    LstQuery[dbNames.EligibleCountTable] = string.Concat(new object[]{dbNames.proc_debit_count_for_chkfinalization,AsseseeId
                                                                      ,dbNames.EligiblePremise_id,Premiseid ,dbNames.EligibleFyear,Fyear,
                                                                      dbNames.EligibleMonthId,Monthid,dbNames.EligibleToMonthId,Monthid,dbNames.EligibilityDebitID});
                }

                // DocType is escaped inline and the parameter itself is left unchanged. With
                // DocType a'b the text receives a''b. A null DocType returns null, which
                // string.Concat treats as an empty string.
                LstQuery[dbNames.PendingTable] = string.Concat(new object[]{dbNames.Proc_Dist_Penid_Event,AsseseeId,dbNames.PendingPremiseid,Premiseid ,dbNames.PendingFyear,Fyear,dbNames.PendingMonthId,Monthid,
                                                            dbNames.PendingIsActive,IsEligible,dbNames.PendingDocType,EscapeSqlText(DocType),dbNames.ReturnType});

                // Uses Proc_Dr_Distribution_By_monthlyData with IsEligible after IsEligibleFilter.
                LstQuery[dbNames.DistributionTable] = string.Concat(new object[]{dbNames.Proc_Dr_Distribution_By_monthlyData,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.IsEligibleFilter,IsEligible});

                // The objection entry uses DrIsEligibleFilter for the eligibility value and does
                // not include DocType.
                LstQuery[dbNames.ObjectionTable] = string.Concat(new object[]{dbNames.Proc_Objection_By_Monthlydata,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.DrIsEligibleFilter,IsEligible});

                // All entries go to the executor in one call. This method writes no success log
                // entry.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

        /// <summary>
        /// Builds the debit/credit distribution view: a list entry by master type and level, then
        /// distribution, pending, objection and counter-credit entries that each carry the escaped
        /// DocType and end with ReturnType. Each list text has a single MonthIdFilter month instead
        /// of a from/to range.
        /// </summary>
        public DataSet GetDrCrDistributionList(long AsseseeId, long Premiseid, int Fyear, int Monthid, int IsEligible, string DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Every assessee level uses gst_dr_list, and only the tail changes with the level.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AssesseeMaster)
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                // The Division tail ends with DistDistrictID. Location and default
                                // add DistDivisionID with AsseseeId, and default also adds
                                // PremiseID with Premiseid.
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,dbNames.MonthIdFilter,Monthid,
                                                                     dbNames.DistDistrictID});
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistDivisionID,AsseseeId,dbNames.AssesseePartyType});
                                break;
                            }
                        default:
                            {
                                LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.gst_dr_list,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistDivisionID,AsseseeId,dbNames.PremiseID,Premiseid,dbNames.AssesseePartyType});
                                break;
                            }

                    }
                else// buyer master level
                {
                    switch (Convert.ToInt32(ApplicationRegistration_DALC.GlobalPartyLevel))
                    {
                        case (Int32)PartyLevelType.Division:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            // All six buyer tails use
                                            // proc_get_debit_distribution_list_division, with the
                                            // same level and Head/Branch endings as
                                            // GetDistributionList. Other data types add no
                                            // ListTable entry.
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistDistrictHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistDistrictBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        case (Int32)PartyLevelType.Location:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistBuyerDivisionID,AsseseeId,dbNames.DivisionHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistBuyerDivisionID,AsseseeId,dbNames.DivisionBranch});
                                            break;
                                        }
                                }
                                break;
                            }
                        default:
                            {
                                switch (Convert.ToInt32(ApplicationRegistration_DALC.ApplicationDatatype))
                                {
                                    case (Int32)ApplicationLevel.Head:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{ dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistBuyerDivisionID,AsseseeId,dbNames.BuyerPremiseID,Premiseid,dbNames.ChargeHead});
                                            break;
                                        }
                                    case (Int32)ApplicationLevel.Branch:
                                        {
                                            LstQuery[dbNames.ListTable] = string.Concat(new object[]{dbNames.proc_get_debit_distribution_list_division,Fyear,dbNames.PartyidFilter,AsseseeId,dbNames.PremiseidFilter,Premiseid,
                                                                     dbNames.MonthIdFilter,Monthid,dbNames.DistBuyerDivisionID,AsseseeId,
                                                                      dbNames.BuyerPremiseID,Premiseid,dbNames.SubDivisionID});
                                            break;
                                        }
                                }
                                break;
                            }
                    }

                }

                // Escapes once and stores the result back into DocType, because the next four
                // entries all use it. With DocType x'y each entry gets x''y. Escaping again per
                // entry would turn it into x''''y.
                DocType = EscapeSqlText(DocType);
                // Uses the same distribution text as GetDistributionList, extended with
                // DocTypeFilter, the escaped DocType and ReturnType.
                LstQuery[dbNames.DistributionTable] = string.Concat(new object[]{dbNames.Proc_Distribution_By_monthlyData,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.IsEligibleFilter,IsEligible,
                                                                      dbNames.DocTypeFilter,DocType,dbNames.ReturnType});

                // IsEligible fills PendingIsActive, and the document type is appended after
                // PendingDocTypeFilter, not the PendingDocType fragment used in GetDrCrList.
                LstQuery[dbNames.PendingTable] = string.Concat(new object[]{dbNames.Proc_Dist_Penid_Event,AsseseeId
                                                                      ,dbNames.PendingPremiseid,Premiseid ,dbNames.PendingFyear,Fyear,
                                                                      dbNames.PendingMonthId,Monthid,dbNames.PendingIsActive,IsEligible,
                                                                      dbNames.PendingDocTypeFilter,DocType,dbNames.ReturnType});

                // The objection entry here carries no eligibility value, only the month, the
                // document type and ReturnType.
                LstQuery[dbNames.ObjectionTable] = string.Concat(new object[]{dbNames.Proc_Objection_By_Monthlydata,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.DocTypeFilter,DocType,dbNames.ReturnType});

                // The counter-credit entry has neither month nor eligibility value and is filtered
                // by year, party, premise and DocType.
                LstQuery[dbNames.CounterCreditTable] = string.Concat(new object[]{dbNames.Proc_CounterCredit,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.DocTypeFilter,DocType,dbNames.ReturnType});

                // Runs all five entries in one call. Success is logged only if no exception
                // occurred.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);

                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXECUTED_SUCCESSFULLY);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }


        /// <summary>
        /// Builds five fixed entries (distribution, pending, objection, counter-credit summary and
        /// objection summary) without reading any global party or application state. So the same
        /// texts are produced whatever the master type or level.
        /// </summary>
        public DataSet GetDistributionSummary(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Uses the same distribution text as GetDistributionList, with IsEligible after
                // IsEligibleFilter and a single month.
                LstQuery[dbNames.DistributionTable] = string.Concat(new object[] { dbNames.Proc_Distribution_By_monthlyData, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id, Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilter,IsEligible});

                // Matches the FormOpenType 1 form of GetDistributionListPending, with no
                // sub-division fragment.
                LstQuery[dbNames.PendingTable] = string.Concat(new object[] { dbNames.Proc_Dist_Penid_Event, AsseseeId
                                                                      ,dbNames.PendingPremiseid,Premiseid,dbNames.PendingFyear,Fyear,dbNames.PendingMonthId,
                                                                    Monthid,dbNames.PendingIsActive,IsEligible});

                LstQuery[dbNames.ObjectionTable] = string.Concat(new object[] { dbNames.Proc_Objection_By_Monthlydata, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilter,IsEligible});

                // Uses Proc_Summary_CounterCredit, takes IsEligible after SummaryIsEligibleFilter
                // and ends with COUNTEREFFECTFLAG. Unlike the other counter-credit entries, it has
                // this trailing flag.
                LstQuery[dbNames.CounterCreditTable] = string.Concat(new object[] { dbNames.Proc_Summary_CounterCredit, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid,dbNames.FyearFilter,Fyear,
                                                                      dbNames.SummaryIsEligibleFilter,IsEligible,dbNames.COUNTEREFFECTFLAG});

                // The summary entry takes the same parameter order as the distribution entry
                // above, differing only in the leading text.
                LstQuery[dbNames.SummaryTable] = string.Concat(new object[] { dbNames.proc_objection_summary_for_eligible_ineligible, AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid,dbNames.FyearFilter,Fyear,dbNames.MonthIdFilter,
                                                                    Monthid,dbNames.IsEligibleFilter,IsEligible});

                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);

                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXECUTED_SUCCESSFULLY);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

        /// <summary>
        /// Builds two entries, an archive invoice summary and an objection credit count, both for
        /// one month and one eligibility value, with no dependence on master type or level.
        /// </summary>
        public DataSet GetDataForISDAdjustment(Double AsseseeId, Double Premiseid, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // The PendingTable key holds the archive invoice summary text here rather than the
                // pending-event text the other methods put under it. IsEligible follows
                // EligibilityIndicator, and the entry ends with ISDCREDITINDI.
                LstQuery[dbNames.PendingTable] = string.Concat(new object[] { dbNames.proc_archive_invoicesummary_by_yearmonth_June, AsseseeId
                                                                ,dbNames.ArchivePremiseid,Premiseid,
                                                                dbNames.SummaryFyear,Fyear,dbNames.SummaryMonthId,Monthid,
                                                                dbNames.EligibilityIndicator,IsEligible,dbNames.ISDCREDITINDI});

                // Takes IsEligible after IsEligibleFilter with a single month. Success is not
                // logged in this method.
                LstQuery[dbNames.ObjectionCreditTable] = string.Concat(new object[]{dbNames.proc_get_cnt_objection_credit_for_chkfinalization,AsseseeId
                                                                      ,dbNames.MonthlyPremise_id,Premiseid ,dbNames.FyearFilter,Fyear,
                                                                      dbNames.MonthIdFilter,Monthid,dbNames.IsEligibleFilter,IsEligible});

                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

        /// <summary>
        /// Prepares a text value to sit inside single-quoted literals in the concatenated texts.
        /// Single quotes are always doubled, and backslashes are doubled only when the database
        /// type is MySql.
        /// </summary>
        private string EscapeSqlText(string value)
        {
            // A null value returns null before either Replace call runs. On MySql, a'b\c becomes
            // a''b\\c. On any other database type it becomes a''b\c, because only the quote is
            // doubled. The two replacements do not affect each other's characters, so their order
            // does not change the result.
            return value == null ? null : (AppDatabasetype == DatabaseType.MySql ? value.Replace("\\", "\\\\") : value).Replace("'", "''");
        }

        /// <summary>
        /// Builds a single summary entry chosen by an integer DocType and IsEligible. Invoices use
        /// their own eligible and ineligible texts, while credit and debit notes share the note
        /// texts and differ only in the final filter fragment.
        /// </summary>
        public DataSet GetInvoiceSummary(long AsseseeId, long Premiseid, int Fyear, int Monthid, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // DocType 7 selects the invoice summary. The branches below handle 1 and 2, and
                // any other value adds no entry, so Execute_Dataset receives an empty dictionary.
                if (DocType == 7) // invoice summary
                {
                    // Only 1 selects the eligible text with InvoiceEligibleFilter. Every other
                    // value uses the ineligible text with InvoiceIneligibleFilter.
                    if (IsEligible == 1)
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_invoicesummary_by_eligibility,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.InvoiceEligibleFilter});
                    }
                    else
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_invoicesummary_by_eligibility_ineligible,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.InvoiceIneligibleFilter});
                    }
                }
                else if (DocType == 1)//CreditNote
                {
                    // Credit notes use proc_notesummary_by_eligibility or its ineligible form,
                    // ending with CreditNoteEligibleFilter or CreditNoteIneligibleFilter.
                    if (IsEligible == 1)
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_notesummary_by_eligibility,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.CreditNoteEligibleFilter});
                    }
                    else
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_notesummary_by_eligibility_ineligible,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.CreditNoteIneligibleFilter});
                    }
                }
                else if (DocType == 2)//DebitNote
                {
                    // Debit notes use the same note texts as credit notes and differ only in
                    // ending with DebitNoteEligibleFilter or DebitNoteIneligibleFilter.
                    if (IsEligible == 1)
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_notesummary_by_eligibility,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.DebitNoteEligibleFilter});
                    }
                    else
                    {
                        LstQuery[dbNames.InvoiceSummaryTable] = string.Concat(new object[]{ dbNames.proc_notesummary_by_eligibility_ineligible,AsseseeId
                                                                          ,dbNames.SummaryPremiseid,Premiseid ,dbNames.SummaryFyear,Fyear,
                                                              dbNames.SummaryMonthId,Monthid,dbNames.DebitNoteIneligibleFilter});
                    }
                }

                // Runs whatever single entry was chosen, or none when DocType is not 7, 1 or 2. No
                // success entry is logged.
                dsData = DataSetQuery.Execute_Dataset(this, LstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                ActivityLogger.setLogInfo(BrasatiaError, Resource_Class.EXCEPTION_OCCURRED);
                ErrorLogger.geterrorlog(BrasatiaError, ExceptionFormatter.Formatditstemerror(ex));
            }
            return dsData;
        }

    }


}
