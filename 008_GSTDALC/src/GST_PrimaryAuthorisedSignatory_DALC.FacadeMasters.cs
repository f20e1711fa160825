/*
 * Forwards primary authorised signatory insert, list, by-id read and
 * delete-by-assessee-and-premise calls to a new GST_PrimaryAuthorisedSignatory_DALC bound to the
 * application object, one per call. Each method puts a new BrasatiaException in place of a null
 * error argument. The list, by-id and delete calls then copy the error object back to the caller;
 * the insert does not. So only those three give a caller that passed null an error object back.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_PrimaryAuthorisedSignatory_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_PrimaryAuthorisedSignatory_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_PrimaryAuthorisedSignatory_DALC()
        {
        }

        public bool GST_PrimaryAuthorisedSignatory_DALC_InsertGST_PrimaryAuthorisedSignatory(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // Here e is a WebtelException and is not copied back, so a null argument leaves the
            // caller's variable null after the insert.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PrimaryAuthorisedSignatory_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_PrimaryAuthorisedSignatory_DALC(app).GetDataGST_PrimaryAuthorisedSignatoryList(ref e);
            // Copying e back gives the caller the object created when it passed null, or any
            // replacement the bound method assigned through ref.
            webexception = e;
            return result;
        }

        /// <summary>
        /// Id is a double and reaches the bound method unchanged.
        /// </summary>
        public DataSet GST_PrimaryAuthorisedSignatory_DALC_GetDataGST_PrimaryAuthorisedSignatoryById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_PrimaryAuthorisedSignatory_DALC(app).GetDataGST_PrimaryAuthorisedSignatoryById(Id, ref e);
            webexception = e;
            return result;
        }

        public bool GST_PrimaryAuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_PrimaryAuthorisedSignatory_DALC(app).Delete_GSTPrimaryAuthorisedSignatoryByAsseseeIdPremiseId(AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }
    }
}
