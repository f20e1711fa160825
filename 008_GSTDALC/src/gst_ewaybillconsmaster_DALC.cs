namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_EwayBillBulkMaster_DALC under for the consolidated e-way bill read (methods in GST_EwayBillBulkMaster_DALC.FacadeEwayBillAndAnnexure.cs).</summary>
    public class gst_ewaybillconsmaster_DALC : GST_EwayBillBulkMaster_DALC
    {
        public gst_ewaybillconsmaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
