namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_6IsdDocDetails_DALC under; the month's document details are that class's GetCurrentMonthData.</summary>
    public class GST_6Isd_Doc_Details_DALC : GST_6IsdDocDetails_DALC
    {
        public GST_6Isd_Doc_Details_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        public System.Data.DataSet GetDocData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
