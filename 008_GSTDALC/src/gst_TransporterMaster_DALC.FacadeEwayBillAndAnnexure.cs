/*
 * Adds connection-first overloads to gst_TransporterMaster_DALC for the transporter number lookup,
 * the list, the transporter-and-vehicle read, the save and the delete. Each overload ignores its
 * GSTApplicatationClass argument and calls the same-named method without it. The exceptions are
 * the save, which goes to InsertNew, and the delete, which goes to DeleteTransPorter. The reads
 * pass the BrasatiaException slot straight through.
 */
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class gst_TransporterMaster_DALC
    {
        public DataSet GetInvNo_TransporterMaster(GSTApplicatationClass connection, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // This call has three arguments and no connection, so it binds to the overload without
            // the connection rather than recursing.
            return GetInvNo_TransporterMaster(AssesseeId, PremiseId, ref webexception);
        }

        public DataSet GetDatagst_TransporterMasterList(GSTApplicatationClass connection, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDatagst_TransporterMasterList(AssesseeId, PremiseId, ref webexception);
        }

        public DataSet GetDataTransportMasterAndVehicleMasterBoth(GSTApplicatationClass connection, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDataTransportMasterAndVehicleMasterBoth(AssesseeId, PremiseId, ref webexception);
        }

        public bool Insertgst_TransporterMaster(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // Bridges to InsertNew's WebtelException slot. A null caller slot comes back as a
            // fresh BrasatiaException, and if the save leaves any other exception type, the caller
            // keeps its own slot instead.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        public bool Delete_TransporterMaster(GSTApplicatationClass connection, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            // LstInvoiceId is handed over as it is, and an empty list is not checked here.
            return DeleteTransPorter(AssesseeId, PremiseId, LstInvoiceId, ref webexception);
        }
    }
}
