using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The entity makers and row helpers of GSTR_4DebitCreditNoteRegister_BLL.</summary>
    public partial class GSTR_4DebitCreditNoteRegister_BLL
    {
        /// <summary>Adds a detail record under the row's parent record.</summary>
        static void BindChildClass(List<object> children, object child) { children.Add(child); }

        /// <summary>The server answers the GSTR-4 note list as the byte[] of a binary-serialized DataSet.</summary>
        static DataSet DataCompression(byte[] payload) { return Multiplicites.GetDataSetFromByte(payload); }

        static class clsGSTDrCrPurchaseRegisterDLC
        {
            public static GST_4DbCrPurchaseRegister BLGetData() { return new GST_4DbCrPurchaseRegister(); }
        }
        static class clsGST_DbCrPurchaseDetailsDLC
        {
            public static GST_4DbCrPurchaseDetails BLGetData() { return new GST_4DbCrPurchaseDetails(); }
            public static GST_DbCrPurchaseDetails GetObject() { return new GST_DbCrPurchaseDetails(); }
        }
        static class clsGST_DbCrPurchaseMasterDLC
        {
            public static GST_DbCrPurchaseMaster GetObject() { return new GST_DbCrPurchaseMaster(); }
        }
        static class clsGST_4DbCrPurchaseDetails_DumpDLC
        {
            public static GST_4DbCrPurchaseDetails_Dump GetObject() { return new GST_4DbCrPurchaseDetails_Dump(); }
        }
        static class clsGST_4DbCrPurchaseRegister_DumpDLC
        {
            public static GST_4DbCrPurchaseRegister_Dump GetObject() { return new GST_4DbCrPurchaseRegister_Dump(); }
        }
    }
}
