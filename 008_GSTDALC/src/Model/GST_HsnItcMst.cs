using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_HSNITCMaster_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_HsnItcMst : GSTDALC.GST_HSNITCMaster_DALC
    {
        public GST_HsnItcMst(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public DataSet GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = Gethsnitclist(AssesseeId, PremiseId, Fyear, MonthId, ref b);
            webexception = b;
            return result;
        }
    }
}
