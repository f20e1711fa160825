/*
 * Adapts two server-object members for GST_4OutwardSupplies_BLL: one saves the outward-supplies
 * register from a byte array, and one reads a month's invoice data, with the month passed as a
 * short. As in the TCS wrappers, the server fills a fresh WebtelException and
 * ExceptionCarrier.AsBrasatia converts it afterwards. Here the caller's BrasatiaException is a ref
 * parameter whose incoming value is never read, only replaced by the converted carrier.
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
    /// <summary>The server object's members under the names and carrier types GST_4OutwardSupplies_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool BLInsertGST4OutwardSuppliesRegister(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GST4OutwardSupplies_DALC_OutwardSuppliesRegister(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet BLGetInvoiceData(this GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, short MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.OutSupplies_DALC_GetDataOutwardSupplies(Assesseeid, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
