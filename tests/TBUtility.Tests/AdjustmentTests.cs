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
            foreach (string column in new[] { "GSTIN", "TaxableValue", "IGSTRate", "IGSTAmount", "CGSTRate", "CGSTAmount", "SGSTRate", "SGSTAmount" })
            {
                table.Columns.Add(column);
            }
            table.Rows.Add("27AAAPL1234C1Z5", "1000", "0", "0", "9", "90", "9", "90");
            table.Rows.Add("29AAAPL1234C1Z1", "500.5", "18", "90.09", "0", "0", "0", "0");

            var registers = new Adjustment("9000", "127.0.0.1", "")
                .GetAdjustmentSaleRegistList(new DateTime(2024, 4, 1), new DateTime(2024, 4, 30), ds, (int)DataImportType.Import_Busy);

            Assert.Equal(2, registers.Count);
            Assert.Equal("27AAAPL1234C1Z5", registers[0].CompanyGSTIn);
            Assert.Equal(1000d, registers[0].Tax.Amount.TaxableValue);
            Assert.Equal(90d, registers[0].Tax.Amount.SGSTAmount);
            Assert.Equal(18d, registers[1].Tax.Rate.IGSTRate);
            Assert.Equal(90.09d, registers[1].Tax.Amount.IGSTAmount);
        }
    }
}
