/*
 * Holds a tax-payable and tax-paid summary as plain mutable objects that carry amounts and no
 * logic. GSTR4_SUMMARYTaxPyPd is the root. Its tax_payl list holds GSTR4_SUMMARYtxpay wrappers,
 * which lead through txpay to non_rev and rev rows of GSTR4_SUMMARYTaxPayDetails. Its tax_paid
 * list holds GSTR4_SUMMARYPdByCash wrappers, whose dbt_dtl is one GSTR4_SUMMARYPdByCashDetails,
 * and both row types end in igst, cgst, sgst and cess blocks of six double amounts. Every property
 * reads or writes its field directly, so objects and lists are shared by reference, and until
 * filled, nested objects and lists are null and amounts are 0.
 */
using ELDABEX.IO;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR4
{
    /// <summary>
    /// Six amounts for one tax head on a payable row; a new instance has all six at 0, which cannot
    /// be told apart from amounts that were deliberately set to 0.
    /// </summary>
    public class GSTR4_SUMMARYCgst
    {

        /// <summary>
        /// The fields stay private and are reached only through the short-named properties; under
        /// default Newtonsoft.Json settings those property names, not the field names, become the
        /// JSON keys, so renaming a property changes the key.
        /// </summary>
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;

        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return this.feeAmount; }
            set { this.feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        /// <summary>
        /// tot is stored as given, not summed: with tx 100 and intr 5 set, tot still reads 0 until
        /// assigned, so a caller must keep it in step with the other five amounts.
        /// </summary>
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    /// <summary>
    /// Same six-amount shape as GSTR4_SUMMARYCgst but a separate type with no shared base, so the
    /// sgst property accepts only this class and moving amounts between the two means copying each
    /// one.
    /// </summary>
    public class GSTR4_SUMMARYSgst
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    /// <summary>
    /// Amounts are doubles, so values such as 0.1 are binary approximations and a recomputed sum of
    /// the parts can differ from tot in the last digits.
    /// </summary>
    public class GSTR4_SUMMARYCess
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    /// <summary>
    /// One liability row on the payable side: a description, two int identifiers and one amount
    /// block per tax head. The four blocks start as null, so reading row.cgst.tx on a row whose
    /// cgst was never set throws NullReferenceException; check each block before use.
    /// </summary>
    public class GSTR4_SUMMARYTaxPayDetails
    {
        private string tranDesc;
        private int liabId;
        private int tranCd;
        private GSTR4_SUMMARYIgst igstDetails;
        private GSTR4_SUMMARYCgst cgstDetails;
        private GSTR4_SUMMARYSgst sgstDetails;
        private GSTR4_SUMMARYCess cessDetails;



        public string tran_desc
        {
            get { return tranDesc; }
            set { tranDesc = value; }
        }

        public int liab_id
        {
            get { return liabId; }
            set { liabId = value; }
        }

        public int tran_cd
        {
            get { return tranCd; }
            set { tranCd = value; }
        }

        public GSTR4_SUMMARYIgst igst
        {
            get { return igstDetails; }
            set { igstDetails = value; }
        }

        public GSTR4_SUMMARYCgst cgst
        {
            get { return cgstDetails; }
            set { cgstDetails = value; }
        }
        public GSTR4_SUMMARYSgst sgst
        {
            get { return sgstDetails; }
            set { sgstDetails = value; }
        }
        public GSTR4_SUMMARYCess cess
        {
            get { return cessDetails; }
            set { cessDetails = value; }
        }
    }

    /// <summary>
    /// First of four cash-side blocks, with CashCgstSummary, CashSgstSummary and
    /// GSTR4_SUMMARYCess2, that repeat the six-amount shape as distinct types, so a payable block
    /// cannot be assigned to a paid row.
    /// </summary>
    public class GSTR4_SUMMARYIgst2
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    public class CashCgstSummary
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    public class CashSgstSummary
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    public class GSTR4_SUMMARYCess2
    {
        private double tax;
        private double interest;
        private double penalty;
        private double feeAmount;
        private double other;
        private double total;
        public double tx
        {
            get { return tax; }
            set { tax = value; }
        }
        public double intr
        {
            get { return interest; }
            set { interest = value; }
        }
        public double pen
        {
            get { return penalty; }
            set { penalty = value; }
        }
        public double fee
        {
            get { return feeAmount; }
            set { feeAmount = value; }
        }
        public double oth
        {
            get { return other; }
            set { other = value; }
        }
        public double tot
        {
            get { return total; }
            set { total = value; }
        }
    }

    /// <summary>
    /// One debit on the cash side, pairing four amount blocks with a debit id, a transaction code,
    /// a liability id and a date. trandate is a plain string, so no date format is checked or
    /// parsed; whatever text is assigned comes back unchanged.
    /// </summary>
    public class GSTR4_SUMMARYPdByCashDetails
    {
        private GSTR4_SUMMARYIgst2 igstDetails;
        private CashCgstSummary cgstDetails;
        private CashSgstSummary sgstDetails;
        private GSTR4_SUMMARYCess2 cessDetails;
        private string debitId;
        private int tranCd;
        private int liabId;
        private string tranDate;
        public GSTR4_SUMMARYIgst2 igst
        {
            get { return igstDetails; }
            set { igstDetails = value; }
        }

        public CashCgstSummary cgst
        {
            get { return cgstDetails; }
            set { cgstDetails = value; }
        }

        public CashSgstSummary sgst
        {
            get { return sgstDetails; }
            set { sgstDetails = value; }
        }

        public GSTR4_SUMMARYCess2 cess
        {
            get { return cessDetails; }
            set { cessDetails = value; }
        }

        public string debit_id
        {
            get { return debitId; }
            set { debitId = value; }
        }

        /// <summary>
        /// trancd and trandate have no underscore, unlike tran_cd on GSTR4_SUMMARYTaxPayDetails, so
        /// under default Newtonsoft.Json naming the two classes store the transaction code under
        /// different keys.
        /// </summary>
        public int trancd
        {
            get { return tranCd; }
            set { tranCd = value; }
        }

        public int liab_id
        {
            get { return liabId; }
            set { liabId = value; }
        }

        public string trandate
        {
            get { return tranDate; }
            set { tranDate = value; }
        }
    }

    /// <summary>
    /// Adds one level of nesting: a caller reaches a non-reverse amount as
    /// item.txpay.non_rev.cgst.tx, and each step along that path may be null.
    /// </summary>
    public class GSTR4_SUMMARYtxpay
    {
        private GSTR4_SUMMARYtxpayComponents components;
        public GSTR4_SUMMARYtxpayComponents txpay
        {
            get { return components; }
            set { components = value; }
        }
    }
    /// <summary>
    /// Holds the non-reverse and reverse rows side by side; both default to null, and either may be
    /// left null while the other is set.
    /// </summary>
    public class GSTR4_SUMMARYtxpayComponents
    {
        private GSTR4_SUMMARYTaxPayDetails nonReverse;
        private GSTR4_SUMMARYTaxPayDetails reverse;

        public GSTR4_SUMMARYTaxPayDetails non_rev
        {
            get { return nonReverse; }
            set { nonReverse = value; }
        }

        public GSTR4_SUMMARYTaxPayDetails rev
        {
            get { return reverse; }
            set { reverse = value; }
        }

    }
    /// <summary>
    /// Wraps one cash debit under dbt_dtl, mirroring how GSTR4_SUMMARYtxpay wraps the payable side;
    /// an entry whose dbt_dtl is null carries no debit data.
    /// </summary>
    public class GSTR4_SUMMARYPdByCash
    {
        private GSTR4_SUMMARYPdByCashDetails debitDetails;
        public GSTR4_SUMMARYPdByCashDetails dbt_dtl
        {
            get { return debitDetails; }
            set { debitDetails = value; }
        }
    }

    /// <summary>
    /// Both lists are null on a new instance, not empty, so iterating tax_payl before assignment
    /// throws. The getters return the stored list itself, so adding to a returned list changes this
    /// summary.
    /// </summary>
    public class GSTR4_SUMMARYTaxPyPd
    {
        private List<GSTR4_SUMMARYtxpay> taxPayable;
        private List<GSTR4_SUMMARYPdByCash> taxPaid;
        public List<GSTR4_SUMMARYtxpay> tax_payl
        {
            get { return taxPayable; }
            set { taxPayable = value; }
        }

        public List<GSTR4_SUMMARYPdByCash> tax_paid
        {
            get { return taxPaid; }
            set { taxPaid = value; }
        }
    }
}
