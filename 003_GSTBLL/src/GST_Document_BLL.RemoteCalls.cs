using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types GST_Document_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertDocument(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { bData, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Document_DALC_InsertDocument", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static DataSet GetDocumentByDocId(this GetRemotClassObject remoteClient, double DocId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { DocId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Dodument_GetDataDocumentById", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static DataSet GetDocumentByAssesseeIdPremiseId(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { AssesseeId, PremiseId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Dodument_GetDataDocumentlist", args);
            e = (BrasatiaException.BrasatiaException)args[2];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static bool Document_DeleteDocumentById(this GetRemotClassObject remoteClient, double DocId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            object[] args = new object[] { DocId, e };
            bool result = RemoteByName.Call<bool>(remoteClient, "Document_DeleteDocumentById", args);
            e = (BrasatiaException.BrasatiaException)args[1];
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
