/*
 * Passes the vehicle update insert to the server object, and lets a row take an entity as its
 * parent.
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
    /// <summary>The server receivers of GST_updatevehicle_BLL, joined to the server object's members.</summary>
    public partial class GST_updatevehicle_BLL
    {
        static class GST_updatevehicle_DAL
        {
            public static void AddTogst_udatevehicle(EntityPChild row, object entity) { row.AddParent(entity); }
        }
        /// <summary>
        /// One stateless caller object exists per business object and is made when the business
        /// object is made. readonly keeps the field from being pointed at another instance.
        /// </summary>
        readonly Dal_updatevehicleCalls dal_updatevehicle = new Dal_updatevehicleCalls();

        sealed class Dal_updatevehicleCalls
        {
            public bool Insertupdatevehicle(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.InsertupdatevehicleList_DALC_InsertupdatevehicleList(bData, ref webexception);
            }
        }
    }
}
