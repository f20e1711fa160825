/*
 * Lets callers holding an unbound GST_Partner_DALC reach its bound methods. Each forwarder builds
 * a new GST_Partner_DALC from the application object, calls the named method and returns its
 * result. The error object goes through a local WebtelException with no null substitute, so a null
 * webexception reaches the inner method as null. An object that method assigns to the local is not
 * copied back.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_Partner_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_Partner_DALC
    {
        /// <summary>The table its selections read (the one its deletes name).</summary>
        protected internal override string TableName { get { return "gst_partner_master"; } }

        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_Partner_DALC()
        {
        }

        public bool GST_Partner_DALC_InsertGST_Partner(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).InsertNew(stc, ref e);
        }

        /// <summary>
        /// This overload takes no filters and forwards to GetDataGST_PartnerList(ref e). The one
        /// below adds AssesseeId and PremiseId.
        /// </summary>
        public DataSet GST_Partner_DALC_GetDataGST_PartnerList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).GetDataGST_PartnerList(ref e);
        }

        public DataSet GST_Partner_DALC_GetDataGST_PartnerList(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).GetDataGST_PartnerList(AssesseeId, PremiseId, ref e);
        }

        public DataSet GST_Partner_DALC_GetDataGST_PartnerById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).GetDataGST_PartnerById(Id, ref e);
        }

        /// <summary>
        /// Forwards to Delete_GST_PartnerByAsseseeIdPremiseId with both ids unchanged and returns
        /// its bool.
        /// </summary>
        public bool GST_Partner_DALC_DeleteByAsseseeIdPremiseId(GSTApplicatationClass app, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).Delete_GST_PartnerByAsseseeIdPremiseId(AssesseeId, PremiseId, ref e);
        }

        /// <summary>
        /// The target name Delete_GST_PartneryByAsseseeIdPremiseIdKMPId is used exactly as the
        /// inner method spells it, and KMPId is passed third.
        /// </summary>
        public bool GST_Partner_DALC_DeleteByAsseseeIdPremiseIdKMPId(GSTApplicatationClass app, double AssesseeId, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_Partner_DALC(app).Delete_GST_PartneryByAsseseeIdPremiseIdKMPId(AssesseeId, PremiseId, KMPId, ref e);
        }
    }
}
