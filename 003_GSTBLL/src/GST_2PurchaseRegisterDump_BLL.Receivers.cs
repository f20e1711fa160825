/*
 * Gives GST_2PurchaseRegisterDump_BLL four private nested static holders with six factory methods
 * between them. Each method returns a newly constructed, empty entity, so a filled row never
 * shares an object with the next one started.
 */
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The empty records GST_2PurchaseRegisterDump_BLL starts its next row with.</summary>
    public partial class GST_2PurchaseRegisterDump_BLL
    {
        static class DataMast_PurchageReg
        {
            public static GST_2purchaseregistermaster getNewPurchageRegisterRecordInstance() { return new GST_2purchaseregistermaster(); }
        }
        static class DataMastPurchageReg
        {
            public static GST_2itemwisepurchaseregister getNewGST_ItemwisePurchageRegisterInstance() { return new GST_2itemwisepurchaseregister(); }
        }
        static class DataMast_PurchageReg2
        {
            public static GST_2purchaseregistermasterDump getNewPurchageRegisterRecordDumpInstance() { return new GST_2purchaseregistermasterDump(); }
        }
        /// <summary>
        /// Unlike the other three holders, this one makes three types: the item-wise dump row, plus
        /// a GST_ItemwisePurchageRegister and a GST_PurchageRegisterMaster, neither of which has
        /// the GST_2 prefix.
        /// </summary>
        static class DataMastPurchageReg2
        {
            public static GST_2itemwisepurchaseregisterDump getNewGST_ItemwisePurchageRegisterDumpInstance() { return new GST_2itemwisepurchaseregisterDump(); }
            public static GST_ItemwisePurchageRegister getNewGST_ItemwisePurchageRegisterPBInstance() { return new GST_ItemwisePurchageRegister(); }
            public static GST_PurchageRegisterMaster getNewPurchageRegisterRecordPBInstance() { return new GST_PurchageRegisterMaster(); }
        }
    }
}
