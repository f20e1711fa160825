/*
 * Holds one item line of a sales register: item and HSN codes, quantity and UQC, rates and amounts
 * for CGST, SGST, IGST and cess, taxable and net amounts, and the company, year and month the line
 * belongs to. All members are auto-properties with no logic or checks between them.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_ItemwiseSaleRegister : EntityBaseNew
    {
        public int PfSlno { get; set; }
        /// <summary>
        /// Each rate is stored beside its amount and GstRate stands apart, so nothing here keeps an
        /// amount equal to Taxableamt times its rate. For example, Taxableamt 1000 with CGSTRate 9
        /// does not set CGSTAmount to 90.
        /// </summary>
        public decimal CESSRate { get; set; }
        public decimal CGSTAmount { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal CessAmount { get; set; }
        public long CompanyId { get; set; }
        public string Description { get; set; }
        public long FinancialPeriod { get; set; }
        public int FinancialYear { get; set; }
        public string GoodsorService { get; set; }
        public decimal GstRate { get; set; }
        public string HSNCode { get; set; }
        public decimal IGSTAmount { get; set; }
        public decimal IGSTRate { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        public int MonthId { get; set; }
        public decimal NetAmount { get; set; }
        /// <summary>
        /// NoOfInvoices is a short, so it holds at most 32767. FinancialPeriod is a long, while
        /// FinancialYear and MonthId are int.
        /// </summary>
        public short NoOfInvoices { get; set; }
        public decimal Quantity { get; set; }
        public decimal SGSTAmount { get; set; }
        public decimal SGSTRate { get; set; }
        public int SupplyType { get; set; }
        public string TaxCategory { get; set; }
        public decimal Taxableamt { get; set; }
        public string UQC { get; set; }
    }
}
