using System;
using System.Data;
using GSTBLL;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    // GST_AuditorMaster_BLL names its receivers GSTDALC.Data_GST_AuditorMaster and
    // GSTDALC.Data_GST_PremiseAuditorMapping (its own fields carry the same names, so they can't
    // be nested in the class); they stand here, inside this assembly, joined to the server object's members.

    /// <summary>The auditor receiver of GST_AuditorMaster_BLL.</summary>
    internal static class Data_GST_AuditorMaster
    {
        public static GST_AuditorMaster IntializeCurrentRecord() { return new GST_AuditorMaster(); }
        public static bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_AuditorMaster_DALC_Insert(bData, ref webexception);
        }
        public static DataSet GetData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_AuditorMaster_DALC_GetData(ref webexception);
        }
    }

    /// <summary>The premise-auditor mapping receiver of GST_AuditorMaster_BLL.</summary>
    internal static class Data_GST_PremiseAuditorMapping
    {
        public static GST_PremiseAuditorMapping IntializeCurrentRecord() { return new GST_PremiseAuditorMapping(); }
        public static DataSet GetPremiseAuditorData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_AuditorMaster_DALC_GetPremiseAuditorData(AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
        }
    }
}
