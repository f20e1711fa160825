namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.ReportsAndAnnualAudit.cs builds the ISD credit received under (GST_ISDCredit_DALC),
    /// with the method name it calls.
    /// </summary>
    public class GST_ISDCreditReceived_DALC : GST_ISDCredit_DALC
    {
        public GST_ISDCreditReceived_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>The ISD credit list of the month (GetGSTRISDList); the list kind given is the one this class keeps.</summary>
        public System.Data.DataSet getGSTR_ISDCredit(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, string ListKind)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetGSTRISDList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
        }
    }
}
