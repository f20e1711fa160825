using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The uploaded documents GetRemotClassObject.ReportsAndAnnualAudit.cs keeps: their rows are the GSTR-9 file upload
    /// master (GST_9AddDetails_DALC) and their content the file of the given name
    /// (GST_9AddDetails_DALC.WriteFile/ReadFile/RemoveFile).
    /// </summary>
    internal sealed partial class GstHelperDALC
    {
        private GSTApplicatationClass App
        {
            get { return new GSTApplicatationClass { DBOrganisation = mdl_dbname }; }
        }

        /// <summary>Saves the document rows, then writes the file.</summary>
        public bool SetUploadDocuments(List<EntityPChild> entities, byte[] FileContent, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            if (!InsertNew(entities, ref error))
                return false;
            return new GST_9AddDetails_DALC(App).WriteFile(FileName, FileContent, ref webexception);
        }

        /// <summary>Deletes the document rows, then the file.</summary>
        public bool SetUploadDocuments(List<EntityPChild> entities, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            if (!Delete(entities, ref error))
                return false;
            return new GST_9AddDetails_DALC(App).RemoveFile(FileName, ref webexception);
        }

        public DataSet Get_UploadDocuments(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_9AddDetails_DALC(App).GetData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public byte[] Get_File(string FileName)
        {
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
            return new GST_9AddDetails_DALC(App).ReadFile(FileName, ref error);
        }
    }
}
