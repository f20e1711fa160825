/*
 * Makes a new advance entity and passes the current-month read and the insert to the server
 * object. Each server call gets a fresh out error carrier that the server member fills by ref.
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
    /// <summary>The server receivers of GST_advanceadment_BLL, joined to the server object's members.</summary>
    public partial class GST_advanceadment_BLL
    {
        static class GST_advanceadment_DALC
        {
            public static GST_advanceadment GetGST_advanceadmentStruct() { return new GST_advanceadment(); }
            /// <summary>
            /// Assessee and premise ids are double here, not long as in the other receivers. A long
            /// argument converts to double implicitly, and a double holds whole numbers exactly
            /// only up to 2^53.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, System.Int32 Fyear, System.Int32 Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_advanceadment_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
            public static Boolean Insertadvanceadment_DALC(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_advanceadment_DALC(bData, ref webexception);
            }
        }
    }
}
