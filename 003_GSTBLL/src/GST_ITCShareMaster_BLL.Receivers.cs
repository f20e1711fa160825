/*
 * Creates ITC share-master and item-wise purchase entities and passes ITC party reads and
 * share-master saves to the remote client. Each remote method gets a new BrasatiaException from
 * its out parameter by reference, and the caller receives it as the remote call leaves it.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_ITCShareMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_ITCShareMaster_BLL
    {
        static class ItcShareMasterFactory
        {
            /// <summary>
            /// Returns a new GST_ITCShareMaster for each call.
            /// </summary>
            public static GST_ITCShareMaster CreateObjItcsharemaster() { return new GST_ITCShareMaster(); }
        }
        static class ItemwisePurchaseFactory
        {
            /// <summary>
            /// Returns a new GST_2itemwisepurchaseregister for each call.
            /// </summary>
            public static GST_2itemwisepurchaseregister Createobjpurchasedata() { return new GST_2itemwisepurchaseregister(); }
        }
        static class ObjloadCheckBLL
        {
            /// <summary>
            /// The ids are doubles, and the period is Fyear then MonthId, passed unchanged to the
            /// remote party-list query.
            /// </summary>
            public static DataSet GetItcParty(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCShareMaster_DALC_GetITCPartyList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Save maps to the remote insert, so this layer does not choose between inserting and
            /// updating.
            /// </summary>
            public static bool SaveItcSharemasterDetail(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCShareMaster_DALC_InsertITCShareMaster(bData, ref webexception);
            }
        }
    }
}
