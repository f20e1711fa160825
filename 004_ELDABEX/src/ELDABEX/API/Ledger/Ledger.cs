/*
 * These classes hold ledger data as plain properties, with no logic, so JSON maps onto them by
 * property name. ITCLedger_ItcLdgDtls is the root of one ledger statement: it carries the error
 * fields, a date range, an opening balance, a list of ITCLedger_Tr rows and an ITCLedger_ClBal
 * closing balance. ITCLedger_ProvCrdBalList wraps ITCLedger_ProvCrdBal rows per return period. The
 * LiabilityLedger classes share one six-field shape, split into separate types per head and for
 * balances.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// One ledger row: the four head amounts moved by this entry, the four head balances after it,
    /// and the totals tot_rng_bal and tot_tr_amt. Nothing here computes a total from the per-head
    /// values, so each holds whatever the source sent. Dates and periods stay strings and are never
    /// parsed.
    /// </summary>
    public class ITCLedger_Tr
    {
        public string dt { get; set; }
        public string desc { get; set; }
        public string ref_no { get; set; }
        public string ret_period { get; set; }
        public double sgstTaxAmt { get; set; }
        public double cgstTaxAmt { get; set; }
        public double igstTaxAmt { get; set; }
        public double cessTaxAmt { get; set; }
        public double igstTaxBal { get; set; }
        public double cgstTaxBal { get; set; }
        public double sgstTaxBal { get; set; }
        public double cessTaxBal { get; set; }
        public double tot_rng_bal { get; set; }
        public double tot_tr_amt { get; set; }
        public string tr_typ { get; set; }
    }
    /// <summary>
    /// Has the same balance fields as a row, without the amounts, so a reader can compare it with
    /// the balances on the last row in tr.
    /// </summary>
    public class ITCLedger_ClBal
    {
        public string dt { get; set; }
        public string desc { get; set; }
        public double igstTaxBal { get; set; }
        public double cgstTaxBal { get; set; }
        public double sgstTaxBal { get; set; }
        public double cessTaxBal { get; set; }
        public double tot_rng_bal { get; set; }
    }
    /// <summary>
    /// Error fields sit beside the data, and nothing here decides which side is filled, so a caller
    /// must check error_cd first. If a key is missing from the JSON, tr and the balance objects
    /// stay null rather than empty.
    /// </summary>
    public class ITCLedger_ItcLdgDtls
    {
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public string gstin { get; set; }
        public string fr_dt { get; set; }
        public string to_dt { get; set; }
        /// <summary>
        /// ITCLedger_OpBal is referenced but not declared among these classes, so it must resolve
        /// elsewhere in ELDABEX.API.Ledger for this file to compile.
        /// </summary>
        public ITCLedger_OpBal op_bal { get; set; }
        public List<ITCLedger_Tr> tr { get; set; }
        public ITCLedger_ClBal cl_bal { get; set; }
    }
    /// <summary>
    /// Holds one return period's balance per head plus totProCrBal. As with the rows, the total is
    /// stored as received and is never summed here.
    /// </summary>
    public class ITCLedger_ProvCrdBal
    {
        public string ret_period { get; set; }
        public double cgstProCrBal { get; set; }
        public double igstProCrBal { get; set; }
        public double sgstProCrBal { get; set; }
        public double cessProCrBal { get; set; }
        public double totProCrBal { get; set; }
    }
    /// <summary>
    /// Follows the same error-plus-data pattern as ITCLedger_ItcLdgDtls, with the list left null
    /// when absent.
    /// </summary>
    public class ITCLedger_ProvCrdBalList
    {
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<ITCLedger_ProvCrdBal> provCrdBal { get; set; }
    }
    /// <summary>
    /// Each head splits into interest, other, tax, fee and penalty, plus tot. Being doubles, the
    /// values are binary approximations, so for example 0.1 is not exact.
    /// </summary>
    public class LiabilityLedger_Igst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Sgst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Cgst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Cess
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    /// <summary>
    /// These balance types match the per-head types field for field, but they are distinct classes,
    /// so moving a value between them means copying each property.
    /// </summary>
    public class LiabilityLedger_Igstbal
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Sgstbal
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Cgstbal
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    public class LiabilityLedger_Cessbal
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    
}
