/*
 * Supplies GST_CMP08_BLL with empty entities and the remote calls for CMP-08 data. dlObj creates
 * new EntityPChild and GST_Cmp08 objects, sends a byte[] payload to InsertGST_Cmp08_DALC, and
 * turns a byte[] payload back into a DataSet. DataLoadObj reads one month as raw bytes, which is
 * the kind of payload FillDataset takes. Both remote calls report through WebtelException.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_CMP08_BLL, joined to the server object's members.</summary>
    public partial class GST_CMP08_BLL
    {
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static GST_Cmp08 getGST_Cmp08_Entity() { return new GST_Cmp08(); }
            /// <summary>The server answers the CMP-08 read as the byte[] of a binary-serialized DataSet.</summary>
            public static DataSet FillDataset(byte[] payload) { return Multiplicites.GetDataSetFromByte(payload); }
            public static bool InsertGST_CMP08(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.InsertGST_Cmp08_DALC(bData, ref webexception);
            }
        }
        static class DataLoadObj
        {
            /// <summary>
            /// Arguments reach GetGST_Cmp08_DALC as assessee, premise, monthId, fyear, the same
            /// order as this method's own parameters.
            /// </summary>
            public static byte[] GetPreviousMonthInformationDataTable(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int monthId, int fyear, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.GetGST_Cmp08_DALC(Assesseeid, PremiseId, monthId, fyear, ref webexception);
            }
        }
    }
}
