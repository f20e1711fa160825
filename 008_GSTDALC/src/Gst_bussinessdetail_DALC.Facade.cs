/*
 * Gives GST_bussinessdetail_DALC the method names its remote caller uses. Each wrapper swaps a
 * null error object for a new BrasatiaException and then hands the call to the base method.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_bussinessdetail_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class Gst_bussinessdetail_DALC : GST_bussinessdetail_DALC
    {
        public Gst_bussinessdetail_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>
        /// InsertNew gets a WebtelException-typed local, and webexception is not assigned back. A
        /// caller that passes null still holds null afterwards and sees only the changes made to an
        /// object it passed in.
        /// </summary>
        public bool Gst_bussinessdetail_DALC_InsertHSNdatalist(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet Gst_bussinessdetail_GetDatabussinessdetaillist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_GstRegistrationList(Assesseeid, PremiseId, ref e);
            // Copies back whatever object the call left in e, so a null passed in comes back as
            // the fresh BrasatiaException.
            webexception = e;
            return result;
        }

        public bool BusinessDetails_DALC_DeleteBusinessDetails(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = DeleteBusinessDetails(Assesseeid, PremiseId, ref e);
            webexception = e;
            return result;
        }
    }
}
