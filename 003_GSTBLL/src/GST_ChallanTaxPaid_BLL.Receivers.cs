/*
 * Supplies GST_ChallanTaxPaid_BLL with empty entities and the remote challan calls. dlObj creates
 * new EntityPChild and GST_ChallanTaxPaid objects and forwards inserts and deletes, while
 * DataLoadObj reads the challan list. The remote members take a BrasatiaException by ref, but
 * these methods promise a WebtelException. So each call fills a local BrasatiaException and, after
 * the call, hands out what ExceptionCarrier.AsWebtel returns for it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ChallanTaxPaid_BLL, joined to the server object's members.</summary>
    public partial class GST_ChallanTaxPaid_BLL
    {
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static GST_ChallanTaxPaid getTaxPaidEntity() { return new GST_ChallanTaxPaid(); }
            /// <summary>
            /// Calls the same remote insert as InsertChallan in GST_ChallanDetails_BLL; only the
            /// exception type handed back differs.
            /// </summary>
            public static bool AddUpdateChallanTaxPaid(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_ChallanTaxPaid_DALC_InsertGST_ChallanTaxPaid(bData, ref e);
                // Converted after the call, so the result reflects whatever the remote member left
                // in e.
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool GST_ChallanTaxPaidDelete(GetRemotClassObject remoteClient, string Id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_ChallanTaxPaid_DALC_DeleteGST_ChallanTaxPaid(Id, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class DataLoadObj
        {
            public static DataSet GetChallanData(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_ChallanTaxPaid_DALC_GetDataGST_ChallanTaxPaidList(ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
