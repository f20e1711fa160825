/*
 * Forwards expense-wise report updates and current-month reads to the caller's remote client. Each
 * method fills a fresh BrasatiaException through the remote call and then converts it with
 * ExceptionCarrier.AsWebtel into the caller's ref WebtelException.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ExpensiveWiseReport_BLL, joined to the server object's members.</summary>
    public partial class GST_ExpensiveWiseReport_BLL
    {
        static class expensereportdallc
        {
            /// <summary>
            /// Sends the serialized bytes as received, so building and validating bData is the
            /// caller's job.
            /// </summary>
            public static bool UpdateStoreProc(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_ExpensiveWiseReport_DALC(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// The Fyear value passes straight through, and the remote call alone decides which
            /// rows count as current.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_ExpensiveWiseReport_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
