using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds PurchageRegisterMaster_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class PurchaseRegister_DALC : PurchageRegisterMaster_DALC
    {
        public PurchaseRegister_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public DataSet PurchageRegisterMaster_DALC_GetInvoicelistConsRatewise(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetInvoicelistConsRatewise(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
    }
}
