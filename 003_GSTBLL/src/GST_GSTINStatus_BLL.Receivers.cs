/*
 * Passes GSTIN status inserts, lookups, bulk search retrieval and search-data deletion to the
 * remote client. Each method assigns a new BrasatiaException to its out parameter and then gives
 * that variable to the remote call by reference. Callers get back both the remote result and
 * whatever error details the remote side left in that instance.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_GSTINStatus_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTINStatus_BLL
    {
        static class GST_GSTINStatus_DALC
        {
            /// <summary>
            /// Forwards the serialized record bytes to the remote insert and returns its bool
            /// unchanged.
            /// </summary>
            public static bool Insert_GST_GSTINStatus(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Takes no filter, so what the returned DataSet covers is decided entirely by the
            /// remote call.
            /// </summary>
            public static DataSet GetGST_GSTINStatus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DALC_GetGST_GSTINStatus(ref webexception);
            }
            /// <summary>
            /// Also filter-free. It differs from GetGST_GSTINStatus only in which remote method it
            /// calls.
            /// </summary>
            public static DataSet GetGST_FilingStatus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DALC_GetGST_FilingStatus(ref webexception);
            }
            /// <summary>
            /// The GSTIN arrives as a byte array rather than a string. Its encoding must be
            /// whatever the remote call expects.
            /// </summary>
            public static DataSet GetGST_FilingStatusDeatils(GetRemotClassObject remoteClient, byte[] gstin, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DALCFilingStatusDeatils(gstin, ref webexception);
            }
            /// <summary>
            /// String-keyed lookup: SearchGSTIN goes to the remote side as given, with no trimming
            /// or case change here.
            /// </summary>
            public static DataSet GetGST_GSTINStatusByGSTIN(GetRemotClassObject remoteClient, string SearchGSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DALC_GetGST_GSTINStatusByGSTIN(SearchGSTIN, ref webexception);
            }
            /// <summary>
            /// Returns a raw byte array instead of a DataSet, so the caller must deserialize the
            /// bulk search result itself.
            /// </summary>
            public static byte[] GstBLL_GetDataSearchBulk(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GstRemote_GetDataSearchBulk(ref webexception);
            }
            /// <summary>
            /// No arguments limit the delete, so the remote call alone decides which search rows
            /// are removed.
            /// </summary>
            public static bool DeleteSearchData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GSTINStatus_DeleteSearchData(ref webexception);
            }
        }
    }
}
