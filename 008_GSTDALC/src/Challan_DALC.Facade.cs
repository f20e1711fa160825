/*
 * Challan_DALC exposes the challan insert, update, delete and list reads of GST_Challan_DALC under
 * the method names its callers use. Each method copies the caller's BrasatiaException into a
 * WebtelException variable, passes the other arguments through unchanged to exactly one base
 * method, and returns that method's result as it is. A non-null error object is the same object
 * the base method writes to; a null one is replaced by a fresh BrasatiaException that only the
 * base method sees.
 */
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
        /// <summary>
        /// The application object is handed unchanged to the GST_Challan_DALC constructor.
        /// </summary>
        public Challan_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool Challan_DALC_InsertChallanMaster(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // e is a local copy of the reference, so if InsertNew assigns a different object to
            // it, the caller's webexception still points at the original one.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public bool Challan_DALC_UpdateChallan(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return UpdateNew(entities, ref e);
        }

        /// <summary>
        /// The spelling DeletChallan is the name callers bind to, and it forwards to the base
        /// Delete overload that takes the entity list.
        /// </summary>
        public bool Challan_DALC_DeletChallan(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return Delete(entities, ref e);
        }

        /// <summary>
        /// GSTR2GetChallanList1 below is the same read without the month, and it forwards to
        /// GetChallanlist1.
        /// </summary>
        public DataSet GSTR2GetChallanList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetChallanlist(AssesseeId, PremiseId, Fyear, MonthId, ref e);
        }

        public DataSet GSTR2GetChallanList1(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetChallanlist1(AssesseeId, PremiseId, Fyear, ref e);
        }

        public DataSet GetLastChallanDetail(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetDataGST_LastChallanDetail(AssesseeId, PremiseId, Fyear, ref e);
        }

        public DataSet DALC_GetChallanData(long ChallanId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetChallanData(ChallanId, ref e);
        }
    }
}
