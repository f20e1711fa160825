/*
 * Binds the four operations GST_EwayOutwardSupply_BLL runs on outward supply e-way data to server
 * members. Each nested class exposes one ExecuteMethod that passes the caller's WebtelException
 * straight to the server by ref, so no BrasatiaException conversion takes place here.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_EwayOutwardSupply_BLL, joined to the server object's members.</summary>
    public partial class GST_EwayOutwardSupply_BLL
    {
        static class FLMobj
        {
            public static bool ExecuteMethod(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GST_EwayOutwardSupply_DALC_InsertEwayOutwardSupply(bData, ref webexception);
            }
        }
        static class objBLmobj
        {
            public static bool ExecuteMethod(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                // This has the same server member name as the DataSet read in GBLobj; the byte[]
                // argument selects this overload.
                return remoteClient.GST_EwayOutwardSupply_UpdateEwayOutwardSupply(bData, ref webexception);
            }
        }
        /// <summary>The month's e-way list (the server's read overload of UpdateEwayOutwardSupply).</summary>
        static class GBLobj
        {
            /// <summary>
            /// Parameters arrive as MonthId then Fyear but go to the server as Fyear then MonthId.
            /// Callers must follow this method's order, not the server's; GBLMonthlyobj below swaps
            /// them the same way.
            /// </summary>
            public static DataSet ExecuteMethod(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GST_EwayOutwardSupply_UpdateEwayOutwardSupply(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
        static class GBLMonthlyobj
        {
            public static DataSet ExecuteMethod(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GST_EwayOutwardSupply_GetDataEwayMonthly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
