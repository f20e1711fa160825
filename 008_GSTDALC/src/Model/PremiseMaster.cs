using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.5.cs builds GST_PremiseMaster_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class PremiseMaster : GSTDALC.GST_PremiseMaster_DALC
    {
        public PremiseMaster(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public DataSet GetPremiseDataByBusVirticalCode(string BusVirticalCode, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetPremiseDataByBusVirticalCode(BusVirticalCode, ref e);
            webexception = e;
            return result;
        }

        public DataSet GetPremiseDataByGSTINForAPI(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetPremiseDataByGSTINForAPI(GSTIN, ref e);
            webexception = e;
            return result;
        }

        public bool UpdateDelFlag(long BusinessVerticalId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateDelFlag(BusinessVerticalId, DelFlag, ref e);
            webexception = e;
            return result;
        }
    }
}
