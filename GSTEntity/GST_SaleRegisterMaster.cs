/*
 * Holds one sale register row as plain auto-properties with no behaviour. Ids, periods and
 * counters are int, long or short, amounts are decimal, and the three dates are DateTime. Every
 * other member is a string that is null until set.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_SaleRegisterMaster : EntityBaseNew
    {
        /// <summary>
        /// DeleteRow is an int rather than a bool, so any nonzero value is possible and readers
        /// must agree on which values mean what.
        /// </summary>
        public int DeleteRow { get; set; }
        public string BillToStateCode { get; set; }
        public decimal CGSTAmt { get; set; }
        public string Category { get; set; }
        public long CompanyId { get; set; }
        public long ConsigneePartyCode { get; set; }
        /// <summary>
        /// DecimalPlace is a short, so it ranges up to 32767 and reads 0 when unset.
        /// </summary>
        public short DecimalPlace { get; set; }
        public string DocumentSeries { get; set; }
        /// <summary>
        /// EwayBillDate, ReferenceDate and VoucherDate are non-nullable DateTime, so a date that
        /// was never set reads DateTime.MinValue rather than null. Code must test for that value to
        /// spot a missing date.
        /// </summary>
        public DateTime EwayBillDate { get; set; }
        public string EwayBillNo { get; set; }
        public int FinYear { get; set; }
        public long GodownId { get; set; }
        public decimal IGSTAmt { get; set; }
        /// <summary>
        /// InvoiceValue is stored on its own and is not summed from CGSTAmt, SGSTAmt and IGSTAmt.
        /// </summary>
        public decimal InvoiceValue { get; set; }
        public string LocationCode { get; set; }
        public int MonthId { get; set; }
        public long PartyCode { get; set; }
        public string PartyELDABEXNo { get; set; }
        public long PeriodId { get; set; }
        public string PlaceOfSupply { get; set; }
        /// <summary>
        /// PushPartyCode is a string, while PartyCode and ConsigneePartyCode are long, and the
        /// three are independent members.
        /// </summary>
        public string PushPartyCode { get; set; }
        public string Reason { get; set; }
        public DateTime ReferenceDate { get; set; }
        public string ReferenceNo { get; set; }
        public string Remarks { get; set; }
        public decimal SGSTAmt { get; set; }
        public string Series { get; set; }
        public string ShipToStateCode { get; set; }
        public string TransType { get; set; }
        public string TransporterName { get; set; }
        public string UnitCode { get; set; }
        public string VehicleNo { get; set; }
        public DateTime VoucherDate { get; set; }
        public string VoucherNo { get; set; }
        public int VoucherRowId { get; set; }
        public int VoucherType { get; set; }
    }
}
