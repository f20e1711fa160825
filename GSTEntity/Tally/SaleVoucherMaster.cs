/*
 * Holds a sale voucher's header. Its text fields start empty, its amount is a TallyAmount that
 * accepts either text or a number, and three aliases map other names onto GSTIN, PartyName and
 * State.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The header of a sale voucher: voucher, party and ledger.</summary>
    [Serializable]
    public class SaleVoucherMaster
    {
        public string VoucherKey { get; set; } = "";
        public string VchNo { get; set; } = "";
        public string Date { get; set; } = "";
        public string VchDate { get; set; } = "";
        public decimal DocDate { get; set; }
        public string AmendGUID { get; set; } = "";
        /// <summary>
        /// As a struct, Amount is never null; unset, it reads as an empty string with a Value of 0.
        /// </summary>
        public TallyAmount Amount { get; set; }
        public string GSTIN { get; set; } = "";
        public string State { get; set; } = "";
        public string PartyName { get; set; } = "";
        public string Partition { get; set; } = "";
        public string LedgerName { get; set; } = "";
        public string PartyLedgerName { get; set; } = "";
        public int Platform { get; set; }
        public int Version { get; set; }
        /// <summary>
        /// Setting Gstno, Name or StateName writes GSTIN, PartyName or State, so whichever of the
        /// two names is written last wins.
        /// </summary>
        public string Gstno { get { return GSTIN; } set { GSTIN = value; } }
        public string Name { get { return PartyName; } set { PartyName = value; } }
        public string StateName { get { return State; } set { State = value; } }
        public string Address { get; set; } = "";
        public string PlaceOfSupply { get; set; } = "";
        public string RegistrationType { get; set; } = "";
        public string InvoiceNumber { get; set; } = "";
        public string Reference { get; set; } = "";
        public string TallyMasterId { get; set; } = "";
        public string VoucherId { get; set; } = "";
        public string DocNo { get; set; } = "";
        public string DocType { get; set; } = "";
        public string VchKey { get; set; } = "";
        /// <summary>
        /// BillDate and SaleDate have no initializer, so unset they hold DateTime.MinValue, while
        /// Date and VchDate are text and DocDate is a decimal.
        /// </summary>
        public DateTime BillDate { get; set; }
        public DateTime SaleDate { get; set; }
        public string Narration { get; set; } = "";
    }
}
