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
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            return result;
        }

        public DataSet Dodument_GetDataDocumentlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_GstDocumentList(Assesseeid, PremiseId, ref e);
            return result;
        }

        public DataSet Dodument_GetDataDocumentById(double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_GstDocumentById(DocId, ref e);
            return result;
        }

        public bool Document_DeleteDocumentById(double DocId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteGstDocumentById(DocId, ref e);
            return result;
        }
    }
}
