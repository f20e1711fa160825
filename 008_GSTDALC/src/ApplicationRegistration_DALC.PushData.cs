using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What the data push (003's GST_PushData_BLL) reads and sets on ApplicationRegistration_DALC:
    /// the database type under the name DbType, and the own organisation by GSTIN through the
    /// server object.
    /// </summary>
    public partial class ApplicationRegistration_DALC
    {
        public static GSTUtility.DatabaseType DbType
        {
            get { return ApplicationDatatype; }
            set { ApplicationDatatype = value; }
        }

        /// <summary>The organisation and premise registered under the GSTIN (PushData_DALC_GetCompanyByGSTIN).</summary>
        public static DataSet GetCompanyDetails(GetRemotClassObject remoteClient, string GSTIN, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.PushData_DALC_GetCompanyByGSTIN(GSTIN, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            return result;
        }
    }
}
