/*
 * Adapts four server-object members for GST_2TCSCreditReceived_BLL: two take a byte array, for
 * inserting and updating TCS credit received, and two read a month's TCS credit data, one of them
 * named for comparison. Each wrapper hands the server a fresh WebtelException by reference,
 * because a ref argument must match the server's parameter type exactly. Only after the call
 * returns does it convert that carrier, through ExceptionCarrier.AsBrasatia, into the
 * BrasatiaException that the caller's out parameter expects.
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
    /// <summary>The server object's members under the names and carrier types GST_2TCSCreditReceived_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertTCSCreditReceived(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GST_2TCSCreditReceived_DALC_InsertTCSCredit(bData, ref e);
            // The conversion runs after the server call, so the caller receives whatever the
            // server left in e. If the call throws, the exception propagates and no converted
            // carrier is produced.
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool UpdateTCSCreditReceived(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GST_2TCSCreditReceived_DALC_UpdateTCSCredit(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetTCSCreditData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.DALC_GSTR2GetTCSCreditData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetTCSCreditDataForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.DALC_GSTR2GetTCSCreditDataForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
