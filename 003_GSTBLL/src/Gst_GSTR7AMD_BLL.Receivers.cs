/*
 * Passes the GSTR7AMD insert, and the current-month read keyed by assessee, premise, year and
 * month, to the server object. Each method assigns a new error carrier to its out parameter before
 * passing it by ref, since C# will not pass an unassigned out parameter by ref.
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
    /// <summary>The server receivers of Gst_GSTR7AMD_BLL, joined to the server object's members.</summary>
    public partial class Gst_GSTR7AMD_BLL
    {
        static class GSTR7AMD_DALC
        {
            public static bool GSTR7AMD_Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTR7AMD_DALC(bData, ref webexception);
            }
            public static DataSet GSTR7AMD_GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTR7AMD_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
        }
    }
}
