/*
 * Relays GST_TdsTcs2x inserts and current-month reads to the server object. The server's
 * BrasatiaException is turned into the caller's WebtelException with ExceptionCarrier.AsWebtel.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_TdsTcs2x_BLL, joined to the server object's members.</summary>
    public partial class GST_TdsTcs2x_BLL
    {
        static class objGST_TdsTcs2x_DALC
        {
            public static bool InsertGST_TdsTcs2x(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_TdsTcs2x_DALC_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Assessee and premise ids are long here rather than the double that the TDS
                // receivers use, so only whole-number ids can be passed.
                DataSet result = remoteClient.GST_TdsTcs2x_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
