/*
 * Forwards the business place and premise lookups of GST_BusinessPlace_BLL to the remote client.
 * The remote members here take a WebtelException by ref, while callers expect a BrasatiaException.
 * So each method fills a local WebtelException, makes the call, then hands out what
 * ExceptionCarrier.AsBrasatia returns for it. Two lookups go to GST_PremiseMaster_DALC_* members,
 * keyed by a business vertical code or a unit code string.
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
    /// <summary>The server receivers of GST_BusinessPlace_BLL, joined to the server object's members.</summary>
    public partial class GST_BusinessPlace_BLL
    {
        /// <summary>
        /// Holds no fields, so its methods depend only on their arguments and the remote client.
        /// </summary>
        sealed class BusinessPlace_DALC
        {
            public bool AddBusinessPlace(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // A fresh instance is needed because a ref argument must be definitely assigned
                // before the call.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_BusinessPlace_DALC_InsertGST_BusinessPlace(bData, ref e);
                // Done after the call, so the handed-out exception reflects whatever the remote
                // member left in e.
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetAllBusinessPlaceList(GetRemotClassObject remoteClient, long BusinessVerticalId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_BusinessPlace_DALC_GetDataGST_BusinessPlaceList(BusinessVerticalId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetPremiseDataByBusVirticalCode(GetRemotClassObject remoteClient, string BusVirticalCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetPremiseDataByBusVirticalCode(BusVirticalCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public DataSet GetPremiseDataByUnitCode(GetRemotClassObject remoteClient, string UnitCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetPremiseDataByUnitCode(UnitCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Same pattern as the methods above: the bool is captured first so the exception can
            /// be adapted before returning.
            /// </summary>
            public bool UpdateBusinessPlaceDelFlag(GetRemotClassObject remoteClient, long BusinessPlaceId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_BusinessPlace_DALC_UpdateDelFlag(BusinessPlaceId, DelFlag, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
