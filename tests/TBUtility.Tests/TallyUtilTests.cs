/*
 * Checks that Tally_Util converts Globals nature-of-transaction codes to Tally tax classification
 * names and back, for sales and purchases.
 */
using GSTUtility.Library;
using TBUtility.Tally;
using Xunit;

namespace TBUtility.Tests
{
    public class TallyUtilTests
    {
        [Fact]
        public void SaleNatureOfTransactionMapsToTaxClassificationAndBack()
        {
            Assert.Equal("Sales Taxable @ 18%", Tally_Util.GetSaleTaxClassicficationName(Globals.b2b_Sale, 18m));
            // The padding spaces show that the name is trimmed before it is matched.
            Assert.Equal(Globals.b2c_Sale, Tally_Util.GetSaleNatureofTransaction(" " + Globals.ST_B2C_Sale_DLC + " "));
        }

        [Fact]
        public void PurchaseNatureOfTransactionMapsToTaxClassificationAndBack()
        {
            // The rate is formatted into the name, so 5m prints as "5%" with no decimals.
            Assert.Equal("Purchase Import @ 5%", Tally_Util.GetPurchaseTaxClassicficationName(Globals.B2B_Purchase_SEZ_SHIPPED, 5m));
            Assert.Equal(Globals.EXPWOP, Tally_Util.GetPurchaseNatureofTransaction(Globals.PT_EXP));
        }
    }
}
