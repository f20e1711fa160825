using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GST_2PurchaseRegisterDump_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>The queued rows, as entities, go to the server's GSTR-2 purchase-register dump insert.</summary>
        public static bool Insert(this GetRemotClassObject remoteClient, List<EntityPChild> rows, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(rows, ref webexception);
        }
        /// <summary>The queued rows, compressed, go to the server's GSTR-2 purchase-register dump insert.</summary>
        public static bool Insert(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(bData, ref webexception);
        }
        /// <summary>The server's purchase-register update.</summary>
        public static bool UpdatePChild(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.PurchageRegisterMaster_DALC_UpdatePurchaseRegister(bData, ref webexception);
        }
        /// <summary>The month's GSTR-2 dump invoices.</summary>
        public static DataSet GetDumpInvoiceList(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GSTR2DumpGetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>The compressed list of generic insert statements goes to the server's purchase-register generic insert.</summary>
        public static bool InsertGenericList(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.PurchaseRegisterMaster_DALC_InsertGeneric(bData, ref webexception);
        }
    }
}
