/*
 * Builds SQL text over the purchage_register_master2b_tmp table, collects it in the shared
 * lstQuery dictionary, and runs all of it in one BaseFactoryDALC.ExecuteSelectDataSet call that
 * returns a DataSet. Each method first replaces lstQuery. It then adds one or more named queries
 * whose filters depend on the party settings, the ISD flag or the transaction type, and finally
 * executes them together. Failures are caught and logged as a debug line plus a system exception
 * entry. The method then returns whatever DataSet it holds, which is the new empty one if
 * execution never completed. The webexception reference is handed to the execution helper, which
 * may fill it for the caller.
 */
using System;
using GSTEntity;
using System.Data;
using BrasatiaException;
using GSTUtility;
using System.Collections.Generic;
namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Returns rows marked REMARKS = 'SETTLED' for one assessee, premise, financial year and
        /// month. They come under the key RTO_B2B plus either two or four further keys, depending
        /// on IsISD. Each row carries the premise tax columns and a computed reversetaxableamt next
        /// to all register columns.
        /// </summary>
        public DataSet GetGSTR2ASettledInvoices(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ObjResultSet = new DataSet();
            // Replaced on every call so that queries added by an earlier call on this instance are
            // not executed again; Dictionary.Add would also throw if a key from a previous call
            // were still present.
            lstQuery = new Dictionary<string, string>();

            try
            {


                #region PurchaseRegister_B2B

                // The B2B query depends on both the party master type and GlobalPartyLevel. All
                // six branches add the same key RTO_B2B and exclude deleted rows, non-Regular
                // suppliers and ISD premises.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Division)
                {
                    if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 1)
                    {
                        // reversetaxableamt adds the term basicamt*cessrate/100 four times to
                        // taxableamt. With taxableamt 1000, basicamt 1000 and cessrate 5, each
                        // term is 50, giving 1000 + 200 = 1200. The last format argument fills
                        // '{4}', so every row is tagged B2B.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0)", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                    else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
                    {
                        // Level 2 adds a REGIONID test, and the value it is compared against is
                        // placeholder {0}, which holds the assessee id.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 AND PR.REGIONID = {0})", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                    else
                    {
                        // Any level other than 1 or 2 reuses {0} and {1}: PLANTID is compared with
                        // the assessee id and PLANTMACHINEGSTIN with the premise id.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 and PR.PLANTID = {0} AND PR.PLANTMACHINEGSTIN = {1})", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                }
                else
                {
                    if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 1)
                    {
                        // Outside the Division master type, level 1 builds the same text as the
                        // Division level 1 query.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0)", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                    else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
                    {
                        // Level 2 here filters PLANTID against the assessee id, where the Division
                        // branch uses REGIONID.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 and PR.PLANTID = {0})", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                    else
                    {
                        // Same text as the Division fallback query, with both plant filters.
                        lstQuery.Add(@"RTO_B2B", string.Format("select * from (SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess,pt.tdstype,pt.isisd,pt.tdsrate,PT.tcs, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE PR.ISDELETED = 0 and  pr.SUPPLIERREGTYPE in ('Regular') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 and PR.PLANTID = {0} AND PR.PLANTMACHINEGSTIN = {1})", AsseseeId, Premiseid, Fyear, Monthid, @"B2B"));
                    }
                }
                #endregion

                // IsISD 0 selects the ordinary credit-note pair. Any other value, not only 1,
                // takes the ISD branch, which adds four queries.
                if (IsISD == 0)
                {
                    #region PurchaseRegister_CDNR
                    // PR_CDNR and PR_CDNUR differ only in supplier type: Regular here, Overseas or
                    // Consumer in the next query. Both require TRANSACTIONDOCTYPE 'CreditNote' and
                    // a premise with ISISD = 0.
                    lstQuery.Add(@"PR_CDNR", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TRANSACTIONDOCTYPE in ('CreditNote') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 AND PR.SUPPLIERREGTYPE in ('Regular'))", AsseseeId, Premiseid, Fyear, Monthid, @"CDNR"));
                    #endregion

                    #region PurchaseRegister_CDNUR
                    lstQuery.Add(@"PR_CDNUR", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TRANSACTIONDOCTYPE in ('CreditNote') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 AND PR.SUPPLIERREGTYPE in ('Overseas', 'Consumer'))", AsseseeId, Premiseid, Fyear, Monthid, @"CDNUR"));
                    #endregion
                }
                else
                {
                    #region PurchaseRegister_CDNR
                    // In the ISD branch, PR_CDNR keeps rows whose TDSTYPE is 'ISD' on an ISD
                    // premise and has no document type filter, so it is not limited to credit
                    // notes.
                    lstQuery.Add(@"PR_CDNR", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TDSTYPE in ('ISD') and pt.ISISD = 1 AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 1 AND PR.SUPPLIERREGTYPE in ('Regular'))", AsseseeId, Premiseid, Fyear, Monthid, @"CDNR"));
                    #endregion

                    #region PurchaseRegister_CDNUR
                    // This text is the same as the PR_CDNUR query in the IsISD 0 branch, including
                    // the PT.ISISD = 0 condition.
                    lstQuery.Add(@"PR_CDNUR", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) as reversetaxableamt , pr.*, '{4}' as transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TRANSACTIONDOCTYPE in ('CreditNote') AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 0 AND PR.SUPPLIERREGTYPE in ('Overseas', 'Consumer'))", AsseseeId, Premiseid, Fyear, Monthid, @"CDNUR"));

                    // PR_TCS and PR_TDS wrap the reversetaxableamt expression in sum(...) and set
                    // transactiontype to an empty string. They pass only four format arguments
                    // because the text has no {4}. PR_TCS keeps Regular suppliers.
                    lstQuery.Add(@"PR_TCS", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, sum( pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100)) as reversetaxableamt , pr.*, '' transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TDSTYPE in ('ISD') and pt.ISISD = 1 AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 1 AND PR.SUPPLIERREGTYPE in ('Regular'))", AsseseeId, Premiseid, Fyear, Monthid));

                    // PR_TDS has the same filters as PR_TCS except the supplier type, which is
                    // Overseas or Consumer.
                    lstQuery.Add(@"PR_TDS", string.Format(" select * from ( SELECT DISTINCT ASSESSEEID, pt.sgst, pt.cgst, pt.igst, pt.cess, premiseid, sum(pr.taxableamt + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100) + ((pr.basicamt*pr.cessrate)/100)) as reversetaxableamt , pr.*, '' transactiontype FROM purchage_register_master2b_tmp pr inner join premise pt on pt.id = pr.premiseid WHERE pr.ISDELETED = 0 and  pr.TDSTYPE in ('ISD') and pt.ISISD = 1 AND PR.REMARKS = 'SETTLED' and PR.ASSESSEEID = {0} AND PR.PREMISEID = {1} AND PR.FINYEARID = {2} AND PR.MONTHID = {3} AND PT.ISISD = 1 AND PR.SUPPLIERREGTYPE in ('Overseas', 'Consumer'))", AsseseeId, Premiseid, Fyear, Monthid));
                    #endregion

                }
                // Every query collected above goes through this one call. webexception is passed
                // by reference so the helper can report a failure back to the caller.
                ObjResultSet = BaseFactoryDALC.ExecuteSelectDataSet(this, lstQuery, ref webexception);
                LogDALC.WriteDebugLog(BrasatiaError, "Execution Done!");
            }
            catch (Exception e)
            {
                // The exception is not rethrown. ObjResultSet stays the empty DataSet created at
                // the start unless the assignment from the helper had already happened.
                LogDALC.WriteDebugLog(BrasatiaError, "Problem Encountered!");
                LogDALC.WriteSystemExceptionLog(BrasatiaError, CommonManager.DisplayException(e));
            }
            return ObjResultSet;
        }


        /// <summary>
        /// Returns one query under key INV for a single month. MonthId is matched against the
        /// calendar month of documentdate, so 4 keeps April dates, together with finyearid,
        /// assessee and premise. The row filter is chosen by obj_TransactionType.
        /// </summary>
        public DataSet GetDataInvoiceslist(long Assesseeid, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ObjResultSet = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // IMIS and IMPG share a filter that keeps every row whose tdstype is not 'ISD',
                // whatever its document type.
                if (obj_TransactionType == TransactionType.IMIS || obj_TransactionType == TransactionType.IMPG)
                {
                    // Placeholder order differs from the method parameters: {0} is MonthId, {1}
                    // Fyear, {2} the assessee and {3} the premise.
                    lstQuery.Add(@"INV", string.Format("select * from purchage_register_master2B_tmp where tdstype <> 'ISD' and month(documentdate) = {0} and finyearid = {1} and assesseeid = {2} and premiseid = {3}", MonthId, Fyear, Assesseeid, PremiseId));
                }
                else if (obj_TransactionType == TransactionType.INV || obj_TransactionType == TransactionType.CRN)
                {
                    // INV and CRN return the same rows. The doc type list includes 'CreditNote'
                    // as it is written in the other queries on this table.
                    lstQuery.Add(@"INV", string.Format("select * from purchage_register_master2B_tmp where transactiondoctype in ('Invoice', 'CreditNote', 'Journal Voucher', 'Payment Voucher') and month(documentdate) = {0} and finyearid = {1} and assesseeid = {2} and premiseid = {3}", MonthId, Fyear, Assesseeid, PremiseId));

                }
                else if (obj_TransactionType == TransactionType.ISDINV)
                {
                    // ISDINV matches three tdstype values rather than document types.
                    lstQuery.Add(@"INV", string.Format("select * from purchage_register_master2B_tmp where tdstype in ('ISD', 'Invoice', 'Context') and month(documentdate) = {0} and finyearid = {1} and assesseeid = {2} and premiseid = {3}", MonthId, Fyear, Assesseeid, PremiseId));

                }

                // A transaction type outside the handled cases adds no query, so the helper is
                // called with an empty dictionary.
                ObjResultSet = BaseFactoryDALC.ExecuteSelectDataSet(this, lstQuery, ref webexception);
                LogDALC.WriteDebugLog(BrasatiaError, "Execution Done!");
            }
            catch (Exception e)
            {
                LogDALC.WriteDebugLog(BrasatiaError, "Problem Encountered!");
                LogDALC.WriteSystemExceptionLog(BrasatiaError, CommonManager.DisplayException(e));
            }
            return ObjResultSet;
        }


        /// <summary>
        /// Returns a whole financial year of non-ISD rows for one assessee and premise under key
        /// INV. The year is bounded by documentdate rather than by the finyearid column.
        /// </summary>
        public DataSet GetDataInvoiceslistYearly(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ObjResultSet = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // Fyear 2023 produces '2023-04-01' through '2024-03-31', with both ends inclusive.
                // Both halves of the UNION use the same conditions; UNION drops the repeated rows,
                // so each matching row appears once in the "INV" table.
                lstQuery.Add(@"INV", string.Format("select * from purchage_register_master2B_tmp where tdstype <> 'ISD' and DOCUMENTDATE between '{0}-04-01' and '{1}-03-31' and assesseeid = {2} and premiseid = {3} union select * from purchage_register_master2B_tmp where tdstype <> 'ISD' and DOCUMENTDATE between '{0}-04-01' and '{1}-03-31' and assesseeid = {2} and premiseid = {3}", Fyear, Fyear + 1, Assesseeid, PremiseId));

                // Only the single INV query is executed here; as in the other methods,
                // webexception carries any failure the helper reports.
                ObjResultSet = BaseFactoryDALC.ExecuteSelectDataSet(this, lstQuery, ref webexception);
                LogDALC.WriteDebugLog(BrasatiaError, "Execution Done!");
            }
            catch (Exception e)
            {
                LogDALC.WriteDebugLog(BrasatiaError, "Problem Encountered!");
                LogDALC.WriteSystemExceptionLog(BrasatiaError, CommonManager.DisplayException(e));
            }
            return ObjResultSet;
        }
    }
}
