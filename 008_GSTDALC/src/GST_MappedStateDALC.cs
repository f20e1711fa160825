namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.ReportsAndAnnualAudit.cs builds the mapped states under (GST_MappedState_DALC), with
    /// the method name it calls.
    /// </summary>
    public class GST_MappedStateDALC : GST_MappedState_DALC
    {
        public GST_MappedStateDALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public System.Data.DataSet GSTMappedStates(ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetData(ref e);
        }
    }
}
