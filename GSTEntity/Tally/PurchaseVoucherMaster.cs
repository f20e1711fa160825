/*
 * Holds a purchase voucher's header. Its text fields start empty, its numbers start at zero and
 * Summary starts as its own totals object, so none of these is null on a new header. One alias
 * maps PartyGstin onto PartyGSTIN.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The header of a purchase voucher: voucher, party and ledger.</summary>
    [Serializable]
    public class PurchaseVoucherMaster
    {
        public string VoucherNumber { get; set; } = "";
        public string ReferenceNumber { get; set; } = "";
        public string ReferenceNo { get; set; } = "";
        /// <summary>
        /// ReferenceDate, VoucherDate, VoucherDateKey, VoucherDateValue and BillReferenceDateP are
        /// decimals while Date is text, and nothing in this class converts between them.
        /// </summary>
        public decimal ReferenceDate { get; set; }
        public string Date { get; set; } = "";
        public decimal VoucherDate { get; set; }
        public decimal VoucherDateKey { get; set; }
        public decimal VoucherDateValue { get; set; }
        public int VoucherStatus { get; set; }
        public string DocTypeId { get; set; } = "";
        public decimal AlterId { get; set; }
        public string PartyName { get; set; } = "";
        public string PartyMasterId { get; set; } = "";
        public string PartyGSTIN { get; set; } = "";
        /// <summary>
        /// PartyGstin reads and writes PartyGSTIN, unlike PartyGSTNo, GSTNo, RecipientGSTNo and
        /// SupplierGSTIN, which are each stored on their own.
        /// </summary>
        public string PartyGstin { get { return PartyGSTIN; } set { PartyGSTIN = value; } }
        public string PartyGSTNo { get; set; } = "";
        public string GSTNo { get; set; } = "";
        public string RecipientGSTNo { get; set; } = "";
        public string SupplierGSTIN { get; set; } = "";
        public string SupplierAddress { get; set; } = "";
        public string SupplierState { get; set; } = "";
        public string Address { get; set; } = "";
        public string StateName { get; set; } = "";
        public string PlaceOfSupply { get; set; } = "";
        public short SupplyType { get; set; }
        /// <summary>
        /// These flags are ints rather than bools and start at 0.
        /// </summary>
        public int ReverseChargeFlag { get; set; }
        public int IsFreeQty { get; set; }
        public int IsBillRequired { get; set; }
        public string BillReferenceNoP { get; set; } = "";
        public decimal BillReferenceDateP { get; set; }
        public decimal Amount { get; set; }
        public decimal InvoiceAmount { get; set; }
        public string Narration { get; set; } = "";
        /// <summary>
        /// Summary.TotalInvoiceValue is stored apart from Amount and InvoiceAmount, and none of the
        /// three is computed from another.
        /// </summary>
        public PurchaseVoucherSummary Summary { get; set; } = new PurchaseVoucherSummary();

        /// <summary>The amount without its sign.</summary>
        public decimal AbsoluteAmount
        {
            // Drops the sign of Amount, so -2500.00 reads as 2500.00; Amount keeps its sign and
            // InvoiceAmount is not involved.
            get { return Math.Abs(Amount); }
        }
    }
}
