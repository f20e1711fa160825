/*
 * Connects GST_ImportFromTally_BLL to the remote object through two nested helpers. dalc selects
 * or closes the server database and creates fresh empty containers. DALC_GST_ImportFromTally
 * inserts a serialized import register, reads import data for an assessee and premise, and deletes
 * imported data for a period. Each data call fills a server-side exception object and converts it
 * into the caller's type once the call returns.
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
    /// <summary>The server receivers of GST_ImportFromTally_BLL, joined to the server object's members.</summary>
    public partial class GST_ImportFromTally_BLL
    {
        static class dalc
        {
            public static bool ConnectToDB(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
            /// <summary>
            /// Returns a new DataSet on every call, so callers never share one container.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
            public static EntityPChild GetEmptyEntityPChild() { return new EntityPChild(); }
            public static GST_ImportFromTally GetEmptyGST_ImportFromTally() { return new GST_ImportFromTally(); }
        }
        static class DALC_GST_ImportFromTally
        {
            /// <summary>
            /// The byte array is handed to the server as is; this method neither builds nor checks
            /// it.
            /// </summary>
            public static bool InsertImportFromTallyRegister(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GSTImportFromTally_DALC_ImportFromTallyRegister(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetImportFromTallyData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.DALC_GetImportFromTallyData(AssesseeId, PremiseId, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Passes the caller's ArrayList of delete queries through unchanged, together with the
            /// assessee, premise, year and month. Only the boolean result and the converted
            /// exception come back.
            /// </summary>
            public static bool DeleteImportdata(GetRemotClassObject remoteClient, long AssesseeId, long Premiseid, int Fyear, int Monthid, ArrayList DelQuery, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.TallyImportSettingMas_DALC_DeleteImportdata(AssesseeId, Premiseid, Fyear, Monthid, DelQuery, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
