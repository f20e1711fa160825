/*
 * Builds a batch of named query strings for one assessee, premise, financial year and month, runs
 * them in a single call and returns the resulting DataSet of purchase-register lists. The
 * transaction type picks one of two branches, ISD or job-work-in versus local or import purchase.
 * Each branch adds a list query and a summary query, then item and note queries that depend on the
 * configured database type, then a party or customer dropdown query chosen by the global party
 * master type. Every query text joins a stored-procedure constant with parameter keyword constants
 * and the argument values. The batch is collected in the inherited lstQuery field and handed to
 * the base ExecuteDataSet only after the branch has added all of its entries.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.Data;
using BrasatiaException;
using Microsoft.VisualBasic;
using GSTUtility;
using GSTEntity;
namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// The webexception reference is passed through to ExecuteDataSet, which may fill it.
        /// Exceptions raised here are caught and logged rather than rethrown, so a DataSet is
        /// returned on every path.
        /// </summary>
        public DataSet GetDataInvoiceslist(long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so a failure before or during execution still returns a
            // non-null, empty result.
            DataSet Ds_Invoice = new DataSet();
            // Replaced on every call, so entries from an earlier call on this instance are not
            // carried into this batch.
            lstQuery = new Dictionary<string, string>();
            try
            {
                // Only the four transaction types tested in this method add queries. Any other
                // type leaves the dictionary empty when it reaches ExecuteDataSet.
                if (obj_TransactionType == TransactionType.ISD || obj_TransactionType == TransactionType.JobWorkIn)
                {
                    // The dictionary keys name the entries of the batch, and Dictionary.Add throws
                    // on a repeated key, so each branch uses each key only once. The arguments run
                    // month, year, assessee, premise, with each value after its parameter keyword.
                    lstQuery.Add("DS1", String.Concat(PurchaseRegister_ISD.SP_SELECT_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId) ?? "");
                    // Uses the same argument order as DS1. The purchase branch uses this same
                    // summary procedure.
                    lstQuery.Add("DS2", String.Concat(PurchaseRegister_ISD.SP_SELECT_LIST_SUMMARY, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId) ?? "");
                    // Item and note queries differ by engine. SQL Server gets both an item list
                    // and a note list, MySQL gets only an item list, and any other data type gets
                    // neither.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.DataType.Sql)
                    {
                        // ISD and job-work-in use the same item procedure. Only the trailing flag
                        // constant tells the two kinds of invoice apart.
                        if (obj_TransactionType == TransactionType.ISD)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_ISD_INVOICE));
                        }
                        else if (obj_TransactionType == TransactionType.JobWorkIn)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_JW_INVOICE));
                        }
                        // Because && binds tighter than ||, this reads as (the year equals
                        // YEAR_CHECK_2017 and the month is outside the range) or a later year.
                        // Trace: in YEAR_CHECK_2017, a month m with FROM_MONTH_CHECK_2017 <= m <
                        // AFTER_MONTH_CHECK_2017 fails both comparisons and takes the debit-note
                        // flags. A month below FROM_MONTH_CHECK_2017 takes the credit-note flags.
                        // Any later year always takes credit-note flags, and any earlier year
                        // always takes debit-note flags.
                        if (Fyear == PurchaseRegister_ISD.YEAR_CHECK_2017 && (MonthId < PurchaseRegister_ISD.FROM_MONTH_CHECK_2017 || MonthId >= PurchaseRegister_ISD.AFTER_MONTH_CHECK_2017) || Fyear > PurchaseRegister_ISD.YEAR_CHECK_2017)
                        {
                            if (obj_TransactionType == TransactionType.ISD)
                            {
                                lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_CREDIT_NOTE_ISD_INVOICE));
                            }
                            else if (obj_TransactionType == TransactionType.JobWorkIn)
                            {
                                lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_CREDIT_NOTE_JW_INVOICE));
                            }
                        }
                        else
                        {
                            // Both outcomes write the same POS list key, so the entry name seen by
                            // callers is the same whichever flag was chosen.
                            if (obj_TransactionType == TransactionType.ISD)
                            {
                                lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_DEBIT_NOTE_ISD_INVOICE));
                            }
                            else if (obj_TransactionType == TransactionType.JobWorkIn)
                            {
                                lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_DEBIT_NOTE_JW_INVOICE));
                            }

                        }

                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.DataType.MySql)
                    {

                        // Only the item list is added for MySQL. No note-list entry is added for
                        // this engine.
                        if (obj_TransactionType == TransactionType.ISD)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_MSQL, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_ISD_INVOICE));
                        }
                        else if (obj_TransactionType == TransactionType.JobWorkIn)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_MSQL, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_JW_INVOICE));
                        }
                    }
                    // The party query is chosen by the global party master type, not by the
                    // transaction type. Its text uses the _MSQL procedure constants whatever
                    // database type is configured.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.CUSTOMER)
                    {
                        // Unlike the invoice queries, the arguments here run assessee, premise,
                        // year, month. The text ends with the active status name from UserInfo.
                        lstQuery.Add(Constants.KEYWORD_PARAM_PARTY_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_DDL_CUSTOMER_MSQL, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_MONTH, MonthId, UserInfo.ActiveStatusName));
                    }

                    else
                    {
                        lstQuery.Add(Constants.KEYWORD_PARAM_PARTY_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_DDL_PARTY_MSQL, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_MONTH, MonthId, UserInfo.ActiveStatusName));
                    }
                }
                else if (obj_TransactionType == TransactionType.Purchase_Local || obj_TransactionType == TransactionType.Purchase_Import)
                {
                    // Local and import purchases have their own list procedure for DS1.
                    lstQuery.Add("DS1", String.Concat(PurchaseRegister_ISD.SP_SELECT_LIST_Lc_IMP, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId) ?? "");
                    // For the same inputs, DS2 is the same summary query that the ISD branch
                    // builds.
                    lstQuery.Add("DS2", String.Concat(PurchaseRegister_ISD.SP_SELECT_LIST_SUMMARY, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId) ?? "");

                    // Follows the same engine split as the ISD branch: SQL Server gets item and
                    // note lists, MySQL only the item list.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.DataType.Sql)
                    {
                        if (obj_TransactionType == TransactionType.Purchase_Local)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_PURCHASE_LOCAL_INVOICE));
                        }
                        else if (obj_TransactionType == TransactionType.Purchase_Import)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_PURCHASE_IMPORT_INVOICE));
                        }
                        // Unlike the ISD branch, the note list here has no year or month check.
                        // Local purchases always use the local credit-note flag, and imports
                        // always use the import credit-note flag.
                        if (obj_TransactionType == TransactionType.Purchase_Local)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_CREDIT_NOTE_PURCHASE_LOCAL_INVOICE));
                        }
                        else if (obj_TransactionType == TransactionType.Purchase_Import)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_POS_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_CREDIT_NOTE_PURCHASE_IMPORT_INVOICE));
                        }
                    }

                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTUtility.DataType.MySql)
                    {
                        // MySQL uses its own item-list procedure with the same flags and argument
                        // order as the SQL Server query.
                        if (obj_TransactionType == TransactionType.Purchase_Local)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC_MSQL, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_PURCHASE_LOCAL_INVOICE));
                        }
                        else if (obj_TransactionType == TransactionType.Purchase_Import)
                        {
                            lstQuery.Add(Constants.KEYWORD_PARAM_ITEM_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC_MSQL, MonthId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, PurchaseRegister_ISD.FLAG_PURCHASE_IMPORT_INVOICE));
                        }
                    }

                    // Builds the same party or customer query as the ISD branch, so both branches
                    // fill the party list entry the same way.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.CUSTOMER)
                    {
                        lstQuery.Add(Constants.KEYWORD_PARAM_PARTY_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_DDL_CUSTOMER_MSQL, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_MONTH, MonthId, UserInfo.ActiveStatusName));
                    }

                    else
                    {
                        lstQuery.Add(Constants.KEYWORD_PARAM_PARTY_LIST_DS, String.Concat(PurchaseRegister_ISD.SP_SELECT_DDL_PARTY_MSQL, Assesseeid, DataAccess.Constants.KEYWORD_PARAM_PREMISEID, PremiseId, DataAccess.Constants.KEYWORD_PARAM_YEAR, Fyear, DataAccess.Constants.KEYWORD_PARAM_MONTH, MonthId, UserInfo.ActiveStatusName));
                    }
                }
                // Sends all entries in one call. Ds_Invoice is replaced only if this call returns
                // without throwing.
                Ds_Invoice = base.ExecuteDataSet(lstQuery, ref webexception);
                // Reached only after execution returns, so this activity entry marks a completed
                // batch.
                BrasatiaError.WriteActivityLog(" Select Query");
            }
            catch (Exception ex)
            {
                // After logging, the exception goes no further. Since only this log write follows
                // the assignment, a failure inside ExecuteDataSet leaves Ds_Invoice as the empty
                // DataSet created at the start.
                BrasatiaError.WriteActivityLog(" Select Query" + "  Error : ");
                BrasatiaError.WriteErrorLog(ex.ToString());
            }
            // The return value alone does not tell an error from an empty result. webexception may
            // carry details if ExecuteDataSet set it.
            return Ds_Invoice;
        }
    }
}
