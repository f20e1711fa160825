/*
 * Adapts the Document_DALC-named calls to the document methods that Document_DALC inherits from
 * GST_Document_DALC. Each wrapper takes the caller's BrasatiaException, substitutes a new one when
 * it is null, and forwards it by ref to the inherited method. Nothing is stored on the instance.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_Document_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class Document_DALC : GST_Document_DALC
    {
        public Document_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool Document_DALC_InsertDocument(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The local is typed WebtelException because a ref argument must match the parameter
            // type exactly. The ?? ensures InsertNew never receives a null error object.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        /// <summary>
        /// Lists the documents of one assessee and premise pair through GetDataGST_GstDocumentList.
        /// </summary>
        public DataSet Dodument_GetDataDocumentlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetDataGST_GstDocumentList(Assesseeid, PremiseId, ref e);
        }

        public DataSet Dodument_GetDataDocumentById(double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetDataGST_GstDocumentById(DocId, ref e);
        }

        /// <summary>
        /// Returns the bool from DeleteGstDocumentById unchanged.
        /// </summary>
        public bool Document_DeleteDocumentById(double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return DeleteGstDocumentById(DocId, ref e);
        }
    }
}
