/*
 * Builds command texts for one assessee, premises, financial year and month, then runs them
 * together through obj_CommonIn_DALC.ExecuteDataSetCommon and returns the results as a DataSet.
 * GetInvoiceList and GetInvoiceList_CompositionDealer share one shape. A first entry's text and
 * extra filter values depend on the globally registered party type (and, for tax payers, the party
 * level), and two further entries are added for every party type. GetInvoiceListR2 skips the party
 * checks and sends two entries. Each method rebuilds the shared queryDictionary field at the start
 * of every call, fills it by string concatenation around fragments from
 * EncodedResourceLoaderSecondary.cbv, then hands it over in a single call. Exceptions are logged
 * and not rethrown, so callers then get an empty DataSet.
 */
#region NameSpaces...

using GSTEntity;
using GSTUtility;
using Support;
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

#endregion

namespace GSTDALC
{
    public partial class GST_2PurchaseRegisterDump_DALC : BaseDALC
    {
        //--Global Variables...
        private Dictionary<string, string> queryDictionary;//Key/Value pairs handed over for execution..

        #region Constructor...
        /// <summary>
        /// Passes the application object to BaseDALC and adds no state of its own. The objects this
        /// class uses later (obj_CommonIn_DALC, commLog, logg, BrasatiaError, commonFlags) are not
        /// set here.
        /// </summary>
        public GST_2PurchaseRegisterDump_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }
        #endregion /Constructor...

        #region GetInvoiceList...
        /// <summary>
        /// Fetches the invoice list for the given assessee, premises, financial year and month.
        /// </summary>
        public DataSet GetInvoiceList(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dsReturn = new DataSet();
            // A fresh dictionary on every call means entries from a previous call never carry over
            // into this one. The three Add calls below must use distinct keys, because
            // Dictionary.Add throws ArgumentException on a duplicate key.
            queryDictionary = new Dictionary<string, string>();
            // Every step from building the texts to executing them sits inside one try block, so a
            // failure at any point ends in the same logging path and an empty result.
            try
            {

                // The party type is read from static state on ApplicationRegistration_DALC, not
                // from the parameters. Two calls with the same arguments can therefore build
                // different texts, depending on who is registered.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Tax_Payer) /*---------------------(Here Tax Payer)..*/
                {
                    // For tax payers the choice is made by party level, not by database type.
                    // Assessee and Premises get their own texts, and any other level falls to the
                    // default case.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        // The Assessee text inserts each value once in this order: AsseseeId,
                        // Premiseid, Fyear twice, Monthid twice. It adds no second filter on
                        // AsseseeId or Premiseid. For example, AsseseeId 101, Premiseid 3, Fyear 7
                        // and Monthid 4 are appended as 101, 3, 7, 7, 4, 4.
                        case TaxPayerLevel.Assessee:  /*---------------------(TaxPayer -> Assessee)..*/
                            #region Assessee...
                            // The doubles are turned into text by concatenation using the current
                            // culture. So 101.0 becomes "101", but 101.5 becomes "101,5" under a
                            // culture whose decimal separator is a comma.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(341231) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341803));
                            #endregion
                            break;
                        // Same leading values as the Assessee case, but it starts from a different
                        // fragment and appends AsseseeId a second time before its closing
                        // fragment.
                        case TaxPayerLevel.Premises: /*---------------------(TaxPayer -> Premises)..*/
                            #region Premises...
                            // With AsseseeId 101, the value 101 appears twice in this text: once
                            // near the start and once after the cbv(342315) fragment.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(341963) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(342315) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(57256));
                            #endregion
                            break;
                        // Any party level other than Assessee or Premises ends up here. The text
                        // repeats both AsseseeId and Premiseid after the shared leading values.
                        default:  /*---------------------(TaxPayer -> Else condition)..*/
                            #region Fof other...
                            // The appended values, in order, are AsseseeId, Premiseid, Fyear,
                            // Fyear, Monthid, Monthid, AsseseeId, Premiseid.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342467) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(342315) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(57783) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(57256));
                            #endregion
                            break;
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Tax_Professional) /*---------------------(Here Tax Professional)..*/
                {
                    // Tax professionals are switched on database type. There are cases only for
                    // Oracle9i and Mysql_Odbc, so for any other type no entry under the cbv(49473)
                    // key is added and the dictionary holds just the two entries added after the
                    // if chain.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        // The Oracle9i and Mysql_Odbc cases add identical text. Here the database
                        // type only decides whether this first entry is added at all.
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343307));
                            #endregion
                            break;

                        // Same text as the Oracle9i case above, so editing one of these without
                        // the other makes the two database types return different results.
                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343307));
                            #endregion
                            break;
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Levy_Authority_Level1) /*---------------------(Here Levy Authority Level1)..*/
                {
                    // Levy authorities follow the same pattern as tax professionals, but their
                    // text adds a second AsseseeId filter through the cbv(343817) fragment. Other
                    // database types again add no first entry.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            // The appended values are AsseseeId, Premiseid, Fyear twice, Monthid
                            // twice, then AsseseeId again.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(60928));
                            #endregion
                            break;

                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(60928));
                            #endregion
                            break;
                    }
                }
                else /*---------------------(Here other party types)..*/
                {
                    // Every party type not matched above lands here, including any value added to
                    // PartyMasterType later. Only Oracle9i and Mysql_Odbc produce a first entry.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            // This text extends the levy-authority text with a second Premiseid
                            // after the cbv(61304) fragment. The values are appended in this
                            // order: AsseseeId, Premiseid, Fyear, Fyear, Monthid, Monthid,
                            // AsseseeId, Premiseid.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(61304) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(61343));
                            #endregion
                            break;

                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(342817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(61304) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(61343));
                            #endregion
                            break;
                    }
                }

                // The second entry is added for every party type and database type, after
                // whichever branch ran above. It uses the cbv(345934) fragment before the first
                // Monthid where the branch texts use cbv(341687).
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(344303),
                    EncodedResourceLoaderSecondary.cbv(344366) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(345934) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(23993));

                // The third entry uses its own set of joining fragments throughout (cbv(347186)
                // onward) but keeps the same value order: AsseseeId, Premiseid, Fyear twice,
                // Monthid twice.
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(345969),
                    EncodedResourceLoaderSecondary.cbv(346036) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(347186) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(347241) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(347274) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(347357) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(347396) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(23993));

                // All entries are sent together in one call, and its DataSet replaces the empty
                // one created above. webexception is passed on by reference, so anything the
                // executor stores there reaches this method's caller.
                dsReturn = obj_CommonIn_DALC.ExecuteDataSetCommon(this, queryDictionary, ref webexception);
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1100));
            }
            catch (Exception e)
            {
                // Reached when anything in the try throws, including a duplicate-key
                // ArgumentException from Add or an exception from ExecuteDataSetCommon.
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1009));
                // The exception is turned into a message through commonFlags and logged, then
                // dropped. The caller learns of the failure only through the empty DataSet and
                // whatever webexception holds.
                logg.Errors(BrasatiaError, commonFlags.GetSystemRunningMessage(e));
            }
            return dsReturn;
        }
        #endregion /GetInvoiceList...

        #region GetInvoiceList_CompositionDealer...
        /// <summary>
        /// Fetches the invoice list of a composition dealer for the given assessee, premises, financial year and month.
        /// </summary>
        public DataSet GetInvoiceList_CompositionDealer(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // The DataSet is created before the try so that a failure still returns an empty,
            // non-null result.
            DataSet dsReturn = new DataSet();
            // The shared field is replaced on every call, just as in GetInvoiceList. The three Add
            // calls below depend on its being empty.
            queryDictionary = new Dictionary<string, string>();
            try
            {

                // The branch structure matches GetInvoiceList: tax payers by party level, then tax
                // professionals, levy authorities and others by database type. Only the leading
                // fragment of each first entry and the keys of the two later entries differ.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Tax_Payer) /*---------------------(Here Tax Payer)..*/
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case TaxPayerLevel.Assessee:  /*---------------------(TaxPayer -> Assessee)..*/
                            #region Assessee...
                            // Appends the same values in the same order as the Assessee text in
                            // GetInvoiceList, but starts from the cbv(347479) fragment.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(347479) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341803));
                            #endregion
                            break;
                        case TaxPayerLevel.Premises: /*---------------------(TaxPayer -> Premises)..*/
                            #region Premises...
                            // Like the Premises case in GetInvoiceList, AsseseeId is appended
                            // twice. The leading fragment is cbv(347831).
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(347831) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(342315) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(57256));
                            #endregion
                            break;
                        default:  /*---------------------(TaxPayer -> Else condition)..*/
                            #region Fof other...
                            // Default party level: AsseseeId and Premiseid are each appended
                            // twice, after the year and month values.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348185) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(342315) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(57783) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(57256));
                            #endregion
                            break;
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Tax_Professional) /*---------------------(Here Tax Professional)..*/
                {
                    // Only Oracle9i and Mysql_Odbc add a first entry here. Both start from
                    // cbv(348537), which is also the leading fragment for the levy-authority and
                    // other-party branches below.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            // Identical to the Mysql_Odbc case that follows, so the database type
                            // only controls whether this entry exists.
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343307));
                            #endregion
                            break;

                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343307));
                            #endregion
                            break;
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Levy_Authority_Level1) /*---------------------(Here Levy Authority Level1)..*/
                {
                    // Levy authorities append AsseseeId a second time through the cbv(343817)
                    // fragment, as in GetInvoiceList.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(60928));
                            #endregion
                            break;

                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(60928));
                            #endregion
                            break;
                    }
                }
                else /*---------------------(Here other party types)..*/
                {
                    // The fallback for every other party type appends AsseseeId and Premiseid a
                    // second time. With no case for database types other than Oracle9i and
                    // Mysql_Odbc, those types add no first entry here.
                    switch (ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        case DefaultConnection.DefaultDatatype.Oracle9i:
                            #region Oracle9i...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(61304) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(61343));
                            #endregion
                            break;

                        case DefaultConnection.DefaultDatatype.Mysql_Odbc:
                            #region Mysql_Odbc...
                            queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(49473),
                                EncodedResourceLoaderSecondary.cbv(348537) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                                + EncodedResourceLoaderSecondary.cbv(341687) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                                + EncodedResourceLoaderSecondary.cbv(343817) + AsseseeId
                                + EncodedResourceLoaderSecondary.cbv(61304) + Premiseid
                                + EncodedResourceLoaderSecondary.cbv(61343));
                            #endregion
                            break;
                    }
                }

                // Added for every party and database type. Its key and leading fragment differ
                // from GetInvoiceList's second entry, while the joining fragments after it are the
                // same.
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(349029),
                    EncodedResourceLoaderSecondary.cbv(349092) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(146699) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(341581) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(341612) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(345934) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(341724) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(23993));

                // The third entry reuses GetInvoiceList's joining fragments from cbv(347186) on,
                // with its own key and leading fragment.
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(350608),
                    EncodedResourceLoaderSecondary.cbv(350675) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(347186) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(347241) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(347274) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(347357) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(347396) + Monthid
                    + EncodedResourceLoaderSecondary.cbv(23993));

                // Runs every entry in one call. The result replaces the empty DataSet only if no
                // exception occurs.
                dsReturn = obj_CommonIn_DALC.ExecuteDataSetCommon(this, queryDictionary, ref webexception);
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1100));
            }
            catch (Exception e)
            {
                // Failure path: logs the method end with the failure resource key, then the
                // exception message, and does not rethrow.
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1009));
                logg.Errors(BrasatiaError, commonFlags.GetSystemRunningMessage(e));
            }
            return dsReturn;
        }
        #endregion /GetInvoiceList_CompositionDealer...


        /// <summary>
        /// Builds two entries with no branching on party type, party level or database type, so it
        /// produces the same texts whoever is registered. Each value is appended only once.
        /// </summary>
        public DataSet GetInvoiceListR2(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returned as-is when anything inside the try throws.
            DataSet dsReturn = new DataSet();
            // Reset so that only the two entries below are executed, with nothing left over from a
            // previous call on this instance.
            queryDictionary = new Dictionary<string, string>();
            try
            {
                // Appends AsseseeId, Premiseid, Fyear and Monthid once each, in that order, with
                // no closing fragment after Monthid. With AsseseeId 101, Premiseid 3, Fyear 7 and
                // Monthid 4, the text ends with the value 4.
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(2875),
                    EncodedResourceLoaderSecondary.cbv(351829) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(352877) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(352928) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(4986) + Monthid);

                // Same values and joining fragments as the first entry, but a different key and
                // leading fragment. The two keys must resolve to different strings, or Add throws
                // and the method returns an empty DataSet.
                queryDictionary.Add(EncodedResourceLoaderSecondary.cbv(24001),
                    EncodedResourceLoaderSecondary.cbv(352955) + AsseseeId
                    + EncodedResourceLoaderSecondary.cbv(352877) + Premiseid
                    + EncodedResourceLoaderSecondary.cbv(352928) + Fyear
                    + EncodedResourceLoaderSecondary.cbv(4986) + Monthid);

                // Both entries are executed together, and webexception is passed through by
                // reference as in the other two methods.
                dsReturn = obj_CommonIn_DALC.ExecuteDataSetCommon(this, queryDictionary, ref webexception);
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1100));
            }
            catch (Exception e)
            {
                // Same failure handling as the other methods: the exception is logged through
                // commonFlags and not rethrown.
                commLog.MethodEnd(BrasatiaError, EncodedResourceLoaderSecondary.cbv(1009));
                logg.Errors(BrasatiaError, commonFlags.GetSystemRunningMessage(e));
            }
            // The caller cannot tell an empty result from a failure by the DataSet alone. The log
            // and webexception are the only other signals.
            return dsReturn;
        }

    }/*-Class_CLosed..*/
}/*-NameSpace_CLosed...*/
