/*
 * Plain data classes with auto-properties and no behaviour describe ledger transaction rows
 * (LiabilityLedger_Tr), closing balances (LiabilityLedger_ClBal), return liability entries
 * (GetRetLiab_OpLiab) and the per-head amount groups these classes nest. Each container class
 * carries error_msg and error_cd beside its amounts, so one shape can hold either a data row or an
 * error. Nested groups are reference types and stay null until assigned, while double members
 * start at 0, so a consumer must null-check igst, sgst, cgst and cess before reading their fields.
 */
namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Pairs each head's movement object (igst, sgst, cgst, cess) with a matching balance object
    /// (igstbal and so on), so a single row holds both sides; dt and refNo are kept as raw strings
    /// and are neither parsed nor validated here.
    /// </summary>
    public class LiabilityLedger_Tr
    {
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public string dt { get; set; }
        public string refNo { get; set; }
        /// <summary>
        /// Amounts are double, so decimal values are inexact: for example 0.1 + 0.2 gives
        /// 0.30000000000000004, and totals built by adding these fields can carry such rounding
        /// error.
        /// </summary>
        public double tot_rng_bal { get; set; }
        public double tot_tr_amt { get; set; }
        public string tr_typ { get; set; }
        public string desc { get; set; }
        public string dschrg_typ { get; set; }
        public LiabilityLedger_Igst igst { get; set; }
        public LiabilityLedger_Sgst sgst { get; set; }
        public LiabilityLedger_Cgst cgst { get; set; }
        public LiabilityLedger_Cess cess { get; set; }
        public LiabilityLedger_Igstbal igstbal { get; set; }
        public LiabilityLedger_Sgstbal sgstbal { get; set; }
        public LiabilityLedger_Cgstbal cgstbal { get; set; }
        public LiabilityLedger_Cessbal cessbal { get; set; }
    }
    /// <summary>
    /// The four *bal2 classes have identical members but are separate types, so values cannot be
    /// assigned from one to another without copying each property.
    /// </summary>
    public class LiabilityLedger_Igstbal2
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        /// <summary>
        /// tot is stored like the other five members and is not computed from them here, so it can
        /// differ from their sum unless whoever fills it keeps them in step.
        /// </summary>
        public double tot { get; set; }
    }

    public class LiabilityLedger_Sgstbal2
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class LiabilityLedger_Cgstbal2
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class LiabilityLedger_Cessbal2
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }
    /// <summary>
    /// Unlike LiabilityLedger_Tr, holds only per-head balances and tot_rng_bal, with no date,
    /// reference number or transaction amount.
    /// </summary>
    public class LiabilityLedger_ClBal
    {
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public double tot_rng_bal { get; set; }
        public string desc { get; set; }
        public LiabilityLedger_Igstbal2 igstbal { get; set; }
        public LiabilityLedger_Sgstbal2 sgstbal { get; set; }
        public LiabilityLedger_Cgstbal2 cgstbal { get; set; }
        public LiabilityLedger_Cessbal2 cessbal { get; set; }
    }

    public class GetRetLiab_Sgst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class GetRetLiab_Cgst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class GetRetLiab_Cess
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class GetRetLiab_Igst
    {
        public double intr { get; set; }
        public double oth { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
        public double pen { get; set; }
        public double tot { get; set; }
    }

    public class GetRetLiab_OpLiab
    {
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        /// <summary>
        /// liab_id and tran_cd are int, so an unset value reads as 0 rather than null and cannot be
        /// told apart from a real 0.
        /// </summary>
        public int liab_id { get; set; }
        public string tran_desc { get; set; }
        public int tran_cd { get; set; }
        public GetRetLiab_Sgst sgst { get; set; }
        public GetRetLiab_Cgst cgst { get; set; }
        public GetRetLiab_Cess cess { get; set; }
        public GetRetLiab_Igst igst { get; set; }
    }

    /// <summary>
    /// The GetCashITC_* groups have five members and no tot, so any total over them must be summed
    /// by the caller.
    /// </summary>
    public class GetCashITC_Igst
    {
        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
    }

    public class GetCashITC_Cgst
    {
        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
    }

    public class GetCashITC_Sgst
    {
        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
    }
}
