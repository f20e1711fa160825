/*
 * Relays TDS deposit inserts and reads from GST_TDSDeposit_BLL to the server object. Each call
 * fills a fresh BrasatiaException through ref and converts it with ExceptionCarrier.AsWebtel,
 * because the callers of these receivers take a WebtelException out parameter.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_TDSDeposit_BLL, joined to the server object's members.</summary>
    public partial class GST_TDSDeposit_BLL
    {
        static class objGST_TDSDeposit_DALC
        {
            public static bool InsertTDSDeposit(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.gst_TDSDeposit_DALC_Insert(bData, ref e);
                // The conversion runs after the server returns, so webexception is set only when
                // the call itself does not throw.
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetDataTDSDepositById(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The id is passed with the same year, month, assessee and premise arguments that
                // the list query uses; all the ids are doubles.
                DataSet result = remoteClient.GST_GetTdsDepositDataById(Fyear, MonthId, Assesseeid, PremiseId, id, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetDataTDSDepositList(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_GetTdsDepositList(Fyear, MonthId, Assesseeid, PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
