/*
 * Forwards the GSTR-6 ISD document-details insert and monthly document read to the server object
 * passed in. Each call hands a new BrasatiaException to the server by ref and returns it through
 * the out parameter.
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
    /// <summary>The server receivers of GST_6IsdDocDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_6IsdDocDetails_BLL
    {
        /// <summary>
        /// Shares its name with the class in GST_6ISDAdjustment_BLL but is a separate nested type;
        /// this Insert6ISdADJ calls the document-details insert, not the adjustment insert.
        /// </summary>
        static class GSTdalc_6IsdAdjustment
        {
            public static bool Insert6ISdADJ(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_6IsdDocDetails_DALC_Insert(bData, ref webexception);
            }
        }
        static class GSTdalc_6IsddocDetailsalc
        {
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_6IsdDocDetails_DALC_GetDocData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
