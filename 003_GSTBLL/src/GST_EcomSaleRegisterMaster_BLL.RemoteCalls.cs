/*
 * Gives GST_EcomSaleRegisterMaster_BLL two e-commerce sale register calls: an insert from a byte
 * payload and a whole-data read. Each wraps the server's BrasatiaException carrier and hands it
 * back as a WebtelException.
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
    /// <summary>The server object's members under the names and carrier types GST_EcomSaleRegisterMaster_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertEcomSaleRegister(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            // The byte array goes to the server as it is; nothing here checks it for null or
            // length.
            bool result = remoteClient.EcomSaleRegisterMaster_DALC_InsertEcomSaleRegisterMaster(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// Passes no filter arguments, so any selection of rows is left to DALC_GetEcomSaleData.
        /// </summary>
        public static DataSet GetEcomSaleData(this GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.DALC_GetEcomSaleData(ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
