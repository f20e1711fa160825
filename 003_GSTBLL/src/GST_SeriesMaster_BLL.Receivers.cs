/*
 * Creates empty series-master entities and forwards insert, read and delete requests for series
 * masters to the remote object passed in. Each method assigns a new BrasatiaException to its out
 * parameter, passes it by ref and returns the server's result unchanged. No state is held between
 * calls.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity maker of GST_SeriesMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_SeriesMaster_BLL
    {
        /// <summary>
        /// Returns a new instance on every call.
        /// </summary>
        GST_SeriesMaster GetNewEntity_GSTSeriesMaster() { return new GST_SeriesMaster(); }

        static class SeriesMasterCalls
        {
            public static bool InsertSeriesMaster(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_SeriesMaster_DALC_Insert(bData, ref webexception);
            }
            public static DataSet GetDataSeriesMaster(GetRemotClassObject remoteClient, long assesseeId, long premiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetSeriesMasterData(assesseeId, premiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Deletes by a single id within one assessee, premise and financial year;
            /// DeleteAllSeriesMaster below takes a list of ids instead.
            /// </summary>
            public static bool DeleteSeriesMaster(GetRemotClassObject remoteClient, long assesseeId, long premiseId, int id, int fYear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DeleteSeriesMaster_DALC(assesseeId, premiseId, id, fYear, ref webexception);
            }
            /// <summary>
            /// The ArrayList of ids is passed as is, so an empty or null list reaches the server
            /// unchanged and the server decides what happens.
            /// </summary>
            public static bool DeleteAllSeriesMaster(GetRemotClassObject remoteClient, long assesseeId, long premiseId, int fYear, ArrayList itemIdForDelete, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DeleteAllSeriesMaster_DALC(assesseeId, premiseId, fYear, itemIdForDelete, ref webexception);
            }
            /// <summary>
            /// The query strings go to the server without checks or changes, so their content is
            /// the caller's responsibility.
            /// </summary>
            public static DataSet GetSeriesMasterByFileQuery(GetRemotClassObject remoteClient, string[] queries, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetSeriesMasterByFileQuery(queries, ref webexception);
            }
        }
    }
}
