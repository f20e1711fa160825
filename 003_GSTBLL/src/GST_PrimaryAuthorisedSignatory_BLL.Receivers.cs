using System;
using System.Collections.Generic;
using System.Text;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The data-layer access of GST_PrimaryAuthorisedSignatory_BLL. Its calls name the data
    /// component with a connection; here they go to the server object, which opens its own
    /// connection on the client database that ConnOpen selected.
    /// </summary>
    public partial class GST_PrimaryAuthorisedSignatory_BLL
    {
        /// <summary>The connection the calls name: the client database they run on.</summary>
        byte[] GetSmartConnStr() { return Encoding.UTF8.GetBytes(ClientDBName ?? ""); }

        bool ConnOpen(string dbName) { return remoteClient.SelectDatabase(dbName); }

        void ConnClose() { remoteClient.CloseConnection(); }

        /// <summary>The user gave up on a lost server: leave the application.</summary>
        void ClientExceptionMessage(bll_UtilFunction owner) { owner.ExitApplication(); }

        /// <summary>The caption of this class's error messages.</summary>
        string StrECMsg { get { return Exceptionstr; } }

        DataAccess DALC { get { return new DataAccess(remoteClient); } }

        sealed class DataAccess
        {
            readonly SignatoryCalls calls;
            public DataAccess(GetRemotClassObject remoteClient) { calls = new SignatoryCalls(remoteClient); }
            public SignatoryCalls GST_PrimaryAuthorisedSignatory_DALC { get { return calls; } }
        }

        sealed class SignatoryCalls
        {
            readonly GetRemotClassObject remoteClient;
            public SignatoryCalls(GetRemotClassObject remoteClient) { this.remoteClient = remoteClient; }

            public bool Insert(byte[] connection, List<EntityPChild> rows, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_PrimaryAuthorisedSignatory_DALC_InsertGST_PrimaryAuthorisedSignatory(bll_Util.ObjectToByteArray(rows), ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public bool DeleteByAsseseeIdPremiseId(byte[] connection, double AsseesseID, double PremiseID, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_PrimaryAuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(AsseesseID, PremiseID, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
