namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_EwayBillBulkMaster_DALC under for the e-way bill print calls (methods in GST_EwayBillBulkMaster_DALC.FacadeEwayBillAndAnnexure.cs).</summary>
    public class EwayBillPrint_DALC : GST_EwayBillBulkMaster_DALC
    {
        public EwayBillPrint_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
