using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_Challan_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class Challan_DALC : GST_Challan_DALC
    {
        public Challan_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool Challan_DALC_InsertChallanMaster(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            return result;
        }

        public bool Challan_DALC_UpdateChallan(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = UpdateNew(entities, ref e);
            return result;
        }

        public bool Challan_DALC_DeletChallan(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = Delete(entities, ref e);
            return result;
        }

        public DataSet GSTR2GetChallanList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetChallanlist(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            return result;
        }

        public DataSet GSTR2GetChallanList1(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetChallanlist1(AssesseeId, PremiseId, Fyear, ref e);
            return result;
        }

        public DataSet GetLastChallanDetail(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_LastChallanDetail(AssesseeId, PremiseId, Fyear, ref e);
            return result;
        }

        public DataSet DALC_GetChallanData(long ChallanId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetChallanData(ChallanId, ref e);
            return result;
        }
    }
}
