namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_EwayBillBulkMaster_DALC under for the e-way bill delete (methods in GST_EwayBillBulkMaster_DALC.FacadeEwayBillAndAnnexure.cs).</summary>
    public class ewaybill_DALC : GST_EwayBillBulkMaster_DALC
    {
        public ewaybill_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
