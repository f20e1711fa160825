using GSTDALC.GST;
using System.Collections.Generic;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_6ISDAdjustment_DALC
    {
        public DataSet GetCurrentMonthData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
