/*
 * Makes the empty gstr2_tdscredit entity and runs the insert and the update on the server object.
 * Both server members take a WebtelException, so each call creates one, lets the server fill it,
 * and converts it with ExceptionCarrier.AsBrasatia for the caller.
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
    /// <summary>The server receivers of gstr2_tdscredit_BLL, joined to the server object's members.</summary>
    public partial class gstr2_tdscredit_BLL
    {
        static class TdsCreditFactory
        {
            public static gstr2_tdscredit GetgstTDSToalDataTable() { return new gstr2_tdscredit(); }
        }
        static class TdsCreditInserter
        {
            /// <summary>
            /// The carrier is a ref parameter, but the value the caller passes in is never read; it
            /// is replaced after the server call with the converted carrier.
            /// </summary>
            public static bool Insertgstr2_tdscredit(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.gstr2_tdscredit_DALC_Insertgstr2_tdscredit(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class TdsCreditUpdater
        {
            /// <summary>
            /// Handles the carrier the same way as the insert: a new WebtelException is filled by
            /// the server, then converted and written back to the ref parameter.
            /// </summary>
            public static bool Updategstr2_tdscredit(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.gstr2_tdscredit_DALC_Update(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
