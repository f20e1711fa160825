/*
 * Relays transporter-master work from gst_TransporterMaster_BLL to the server object and builds
 * the rows it sends. DataEntgst_TransporterMaster_DAL attaches a master entity to an EntityPChild
 * as its parent, and DataEntGgst_TransporterDetails_DAL appends detail entities to a plain list.
 * TransporterMaster_DAL forwards inserts, the display-name check, reads and deletes. Each assigns
 * a fresh BrasatiaException to its out parameter and passes that same variable to the server by
 * ref, with no conversion.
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
    /// <summary>The server receivers of gst_TransporterMaster_BLL, joined to the server object's members.</summary>
    public partial class gst_TransporterMaster_BLL
    {
        static class DataEntgst_TransporterMaster_DAL
        {
            /// <summary>
            /// Attaches the entity through AddParent; the row is changed in place.
            /// </summary>
            public static void AddDataEntgst_TransporterMaster(EntityPChild row, object entity) { row.AddParent(entity); }
        }
        static class DataEntGgst_TransporterDetails_DAL
        {
            /// <summary>
            /// Appends without checks, so null or repeated entities are kept as given.
            /// </summary>
            public static void AddDataEntGgst_TransporterDetails(List<object> details, object entity) { details.Add(entity); }
        }
        static class TransporterMaster_DAL
        {
            public static Boolean Insert(GetRemotClassObject remoteClient, byte[] BillTransporter, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_TransporterMaster_DALC_Insertgst_TransporterMaster(BillTransporter, ref webexception);
            }
            public static Boolean IFExists(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Int64 SingleTransporterId, string DisplayName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // Returns the server's bool for the DisplayName with SingleTransporterId passed
                // along unchanged. Nothing here trims or compares the name; any comparison is done
                // by the server.
                return remoteClient.Gst_TransportMasterCheckDisplayNameExists(AssesseeId, PremiseId, SingleTransporterId, DisplayName, ref webexception);
            }
            public static DataSet Get(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_TransporterMaster_DALC_GetDatagst_TransporterMasterList(AssesseeId, PremiseId, ref webexception);
            }
            public static DataSet GetInvNo(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_TransporterMaster_DALC_GetInvNo_TransporterMaster(AssesseeId, PremiseId, ref webexception);
            }
            public static Boolean DeleteTransporter(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Collections.ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // LstInvoiceId is an untyped ArrayList forwarded as it is; an empty list still
                // reaches the server.
                return remoteClient.gst_TransporterMaster_DALC_Delete_TransporterMaster(AssesseeId, PremiseId, LstInvoiceId, ref webexception);
            }
            public static DataSet GetTransporterAndVehicleMasterBoth(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetDataTransportMasterAndVehicleMasterBoth(AssesseeId, PremiseId, ref webexception);
            }
            public static Boolean DeleteTransporterSingleMaster(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Collections.ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // Goes to the server's GST_SingleTransportMaster_DALC_DeleteDelFlag member with
                // the same argument shape as DeleteTransporter.
                return remoteClient.GST_SingleTransportMaster_DALC_DeleteDelFlag(AssesseeId, PremiseId, LstInvoiceId, ref webexception);
            }
        }
    }
}
