namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_EwayBillBulkMaster_DALC under for the e-way bill save calls (methods in GST_EwayBillBulkMaster_DALC.FacadeEwayBillAndAnnexure.cs).</summary>
    public class Gst_EwayBillbulkmaster_DALC : GST_EwayBillBulkMaster_DALC
    {
        public Gst_EwayBillbulkmaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
