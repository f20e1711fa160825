using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity makers of GST_GstRegistration_BLL, joined to the server object's members.</summary>
    public partial class GST_GstRegistration_BLL
    {
        static class GST_GstRegistration_Factory
        {
            public static GST_GstRegistration CreateGST_GstRegistration() { return new GST_GstRegistration(); }
        }
        static class GST_ExistingRegistration_Factory
        {
            public static GST_ExistingRegistration CreateGST_ExistingRegistration() { return new GST_ExistingRegistration(); }
        }
        static class clsGST_GstRegistration
        {
            public static bool InsertGST_GstRegistration(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GstRegistration_InsertGST_GstRegistration", args);
                e = (BrasatiaException.BrasatiaException)args[1];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetGstRegistration(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Assesseeid, PremiseId, e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GstRegistration_GetDataRegistrationlist", args);
                e = (BrasatiaException.BrasatiaException)args[2];
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
