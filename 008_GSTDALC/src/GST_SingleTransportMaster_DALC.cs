/*
 * Subclasses gst_TransporterMaster_DALC with two methods that take a leading connection argument
 * and forward to the base class's single-transporter delete and display-name check.
 */
namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds gst_TransporterMaster_DALC under for the single-transporter calls, joined to that class's GST_SingleTransportMaster_DALC_DeleteDelFlag and Gst_TransportMasterCheckDisplayNameExists.</summary>
    public class GST_SingleTransportMaster_DALC : gst_TransporterMaster_DALC
    {
        /// <summary>
        /// The application object goes to the base constructor, and both forwarded calls run
        /// against it.
        /// </summary>
        public GST_SingleTransportMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// connection is not used; the delete runs on the object given at construction, with the
        /// same ids and invoice list.
        /// </summary>
        public bool DeleteDelFlag(GSTApplicatationClass connection, long AssesseeId, long PremiseId, System.Collections.ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GST_SingleTransportMaster_DALC_DeleteDelFlag(AssesseeId, PremiseId, LstInvoiceId, ref webexception);
        }
        /// <summary>
        /// connection is ignored here as well; the result is whatever the base display-name check
        /// returns.
        /// </summary>
        public bool CheckDisplayNameExists(GSTApplicatationClass connection, long AssesseeId, long PremiseId, long SingleTransporterId, string DisplayName, ref BrasatiaException.BrasatiaException webexception)
        {
            return Gst_TransportMasterCheckDisplayNameExists(AssesseeId, PremiseId, SingleTransporterId, DisplayName, ref webexception);
        }
    }
}
