/*
 * Tests that Adjustment and DebitCreditNote read their rows from a DataSet passed in by the
 * caller. A "SaleAdjustment" table becomes one sale register per row, and a "Debit Credit Note
 * Header" table row becomes a note with its items. The port and server arguments match those of
 * TallyStandIn, but the expected values come only from the rows built here.
 */
using System;
using System.Data;
using TBUtility.Tally;
using Xunit;

namespace TBUtility.Tests
{
    public class AdjustmentTests
    {
        [Fact]
        public void SaleAdjustmentRowsOfAnImportedDataSetBecomeRegisters()
        {
            DataSet ds = new DataSet();
            DataTable table = ds.Tables.Add("SaleAdjustment");
            // Columns are added with no type, so every cell holds a string and the registers must
            // parse the numbers themselves.
            foreach (string column in new[] { "GSTIN", "TaxableValue", "IGSTRate", "IGSTAmount", "CGSTRate", "CGSTAmount", "SGSTRate", "SGSTAmount" })
            {
                table.Columns.Add(column);
            }
            // Intrastate row: CGST and SGST at 9% each on 1000 give 90 each, and IGST is zero.
            table.Rows.Add("27AAAPL1234C1Z5", "1000", "0", "0", "9", "90", "9", "90");
            // Interstate row: IGST at 18% on 500.5 gives 90.09, checked below as a double.
            table.Rows.Add("29AAAPL1234C1Z1", "500.5", "18", "90.09", "0", "0", "0", "0");

            // The import type is passed as its int value; the date range covers the whole of April
            // 2024.
            var registers = new Adjustment("9000", "127.0.0.1", "")
                .GetAdjustmentSaleRegistList(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30), ds, (int)DataImportType.Import_Busy);

            Assert.Equal(2, registers.Count);
            Assert.Equal("27AAAPL1234C1Z5", registers[0].CompanyGSTIn);
            Assert.Equal(1000d, registers[0].Tax.Amount.TaxableValue);
            Assert.Equal(90d, registers[0].Tax.Amount.SGSTAmount);
            Assert.Equal(18d, registers[1].Tax.Rate.IGSTRate);
            Assert.Equal(90.09d, registers[1].Tax.Amount.IGSTAmount);
        }

        [Fact]
        public void CreditNoteOfAnImportedDataSetWhoseNumberHasLettersIsRead()
        {
            // Most column names carry this prefix; a few, such as "State Code" and "Code", do not.
            const string R = "RETURNSALEREGISTERENTITY.";
            DataSet ds = new DataSet();
            DataTable table = ds.Tables.Add("Debit Credit Note Header");
            // Only the two period columns are typed as DateTime; all later columns hold strings.
            table.Columns.Add(R + "PERIODDATEFROM", typeof(DateTime));
            table.Columns.Add("PERIODDATETO", typeof(DateTime));
            foreach (string column in new[] { R + "RETURNSALENUMBER", R + "PARTYNAME", R + "PERIODDATETO", "State Code", "GST Registration No_", "Code",
                R + "GSTREGISTRATIONTYPE", R + "DEBITCREDITNOTENUMBER", R + "ORIGINALINVOICEDATE", "HSN/SAC Code", R + "ORIGINALINVOICEVALUE",
                R + "ITEMNAME", R + "DESCRIPTION", R + "RETURNSALEDETAILENTITY.GSTCESSTYPE", R + "RETURNSALEDETAILENTITY.ITEMNAME",
                R + "TAXRATE", R + "TAXAMOUNT", R + "SGSTRATE", R + "SGSTAMOUNT", R + "PLACEOFSUPPLY", R + "PARTYGSTIN" })
            {
                table.Columns.Add(column);
            }
            // Values line up with the columns in the order they were added. The note number "CN-1"
            // contains letters, which is the case this test covers.
            table.Rows.Add(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30), "CN-1", "Asha Traders", "2024-04-30", "27", "27AABCA1234K1ZY", "Regular",
                "Regular", "CN-1", "2024-04-10", "7318", "1000", "Bolt", "", "0", "Bolt", "9", "90", "9", "90", "27", "27AABCA1234K1ZY");

            // The DataSet goes in as the fifth argument; the voucher-type list is null here.
            var notes = new DebitCreditNote("9000", "127.0.0.1", "")
                .GetDebitCreditNoteList(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30), null, "", ds, "1", 1);

            Assert.Equal("CN-1", notes[0].DebitCreditNoteMaster.DebitCreditNoteNumber);
            // On notes the taxable value is a decimal, while the adjustment registers above use
            // double.
            Assert.Equal(1000m, notes[0].DebitCreditNoteItemDetail[0].TaxAmount.TaxableValue);
        }
    }
}
