using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Masters.cs builds GST_2PurchaseRegisterDump_DALC under (unbound, each call taking the
    /// application object), with the method names it calls, joined to that class's own methods.
    /// </summary>
    public class GST2DumpGetInvoice_DALC
    {
        public DataSet GSTR2DumpGetInvoiceList(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_2PurchaseRegisterDump_DALC(app).GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GSTR2DumpGetInvoiceListR2(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_2PurchaseRegisterDump_DALC(app).GetInvoiceListR2(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
    }
}
