/*
 * Adapts four server document calls to the shape GST_Document_BLL uses. Each extension method on
 * GetRemotClassObject makes a fresh BrasatiaException and hands it by ref to the matching server
 * member. It then turns whatever came back into the out WebtelException through
 * ExceptionCarrier.AsWebtel and returns the server's result unchanged.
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
    /// <summary>The server object's members under the names and carrier types GST_Document_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        public static bool InsertDocument(this GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
        {
            // The carrier is built before the call because a ref argument must be definitely
            // assigned. Making a new one per call keeps the error state of one call out of the
            // next.
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Document_DALC_InsertDocument(bData, ref e);
            // Converted after the call so the caller sees the state the server left in the
            // carrier, not the empty one made above.
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static DataSet GetDocumentByDocId(this GetRemotClassObject remoteClient, double DocId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.Dodument_GetDataDocumentById(DocId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static DataSet GetDocumentByAssesseeIdPremiseId(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.Dodument_GetDataDocumentlist(AssesseeId, PremiseId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public static bool Document_DeleteDocumentById(this GetRemotClassObject remoteClient, double DocId, out WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Document_DeleteDocumentById(DocId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
