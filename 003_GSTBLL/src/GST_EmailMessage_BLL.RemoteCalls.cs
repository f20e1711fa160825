/*
 * Lets GST_EmailMessage_BLL store an email message payload and call the server's
 * Call_GST_EmailMessageExe_DLL member. Each call wraps the server's BrasatiaException carrier into
 * the WebtelException the business class expects.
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
    /// <summary>The server object's members under the names and carrier types GST_EmailMessage_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool Insert_EmailMessage_DAL(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Insert_EmailMessage_DLL(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// All six arguments reach the server in the same order. startDate stays an int and
        /// retryIds a single string, so any formatting of dates or id lists is up to the caller.
        /// </summary>
        public static bool Call_GST_EmailMessageExe(this GetRemotClassObject remoteClient, long assesseeId, long premiseId, int startDate, int sendType, string retryIds, string dbName, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Call_GST_EmailMessageExe_DLL(assesseeId, premiseId, startDate, sendType, retryIds, dbName, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
