/*
 * Lets a caller with no bound instance run the signatory methods. Each method builds a fresh
 * instance from the application object it is given, forwards its other arguments unchanged and
 * returns that instance's result, so nothing carries over between calls. The caller's error object
 * reaches the inner method through a base-typed local.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_AuthorisedSignatory_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_AuthorisedSignatory_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_AuthorisedSignatory_DALC()
        {
        }

        public bool GST_AuthorisedSignatory_DALC_InsertGST_AuthorisedSignatory(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // The local exists because a ref argument must match the parameter type exactly.
            // Unlike the authorised-representative forwards, a null webexception is not replaced
            // here and reaches the inner method as null. Whatever the inner method assigns to e
            // stays in this local.
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).InsertNew(stc, ref e);
        }

        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).GetDataGST_AuthorisedSignatoryList(ref e);
        }

        /// <summary>
        /// This overload of the list forward takes the assessee and premise ids and passes them to
        /// the matching inner overload. The overload above passes no filter.
        /// </summary>
        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).GetDataGST_AuthorisedSignatoryList(AssesseeId, PremiseId, ref e);
        }

        public DataSet GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).GetDataGST_AuthorisedSignatoryById(Id, ref e);
        }

        /// <summary>
        /// The forward method's name differs from the inner method's name,
        /// Delete_GSTAuthorisedSignatoryByAsseseeIdPremiseId. Its bool result is returned as is.
        /// </summary>
        public bool GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).Delete_GSTAuthorisedSignatoryByAsseseeIdPremiseId(AssesseeId, PremiseId, ref e);
        }

        /// <summary>
        /// Same as the delete above, with KMPId passed on as a third key.
        /// </summary>
        public bool GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseIdKMPId(GSTApplicatationClass app, double AssesseeId, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_AuthorisedSignatory_DALC(app).Delete_GSTAuthorisedSignatoryByAsseseeIdPremiseIdKMPId(AssesseeId, PremiseId, KMPId, ref e);
        }
    }
}
