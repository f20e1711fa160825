/*
 * Gives GST_2PurchaseRegister_Rep_BLL four private nested static holders, each with one factory
 * returning a new, empty entity. They make the GST_2 purchase-register master and item-wise
 * records and their _Rep counterparts. Every call constructs a fresh object, so filling one never
 * alters an earlier one.
 */
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The entity makers of GST_2PurchaseRegister_Rep_BLL: the new, empty records its forms start again with.</summary>
    public partial class GST_2PurchaseRegister_Rep_BLL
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
            public static GST_2PurchaseRegisterMaster_Rep getNewPurchageRegisterRecordPBInstance_Rep() { return new GST_2PurchaseRegisterMaster_Rep(); }
        }
        static class DataMastPurchageReg2
        {
            public static GST_2ItemwisePurchaseRegister_Rep getNewGST_ItemwisePurchageRegisterInstance_Rep() { return new GST_2ItemwisePurchaseRegister_Rep(); }
        }
    }
}
