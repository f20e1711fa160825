namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_EwayBillBulkMaster_DALC under for the e-way API access read (methods in GST_EwayBillBulkMaster_DALC.FacadeEwayBillAndAnnexure.cs).</summary>
    public class Gst_AccessEwayBill : GST_EwayBillBulkMaster_DALC
    {
        public Gst_AccessEwayBill(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
