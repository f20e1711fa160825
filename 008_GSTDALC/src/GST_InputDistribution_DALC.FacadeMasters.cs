using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_InputDistribution_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_InputDistribution_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_InputDistribution_DALC()
        {
        }

        public DataSet GST_InputDistribution_DALC_GetInvoiceList(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_InputDistribution_DALC(app).GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref e, FormOpenType);
            webexception = e;
            return result;
        }
    }
}
