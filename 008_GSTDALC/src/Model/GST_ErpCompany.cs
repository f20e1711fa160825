/*
 * Gives the base class's company-list queries and bulk insert the names and signature callers use.
 * Each passes a WebtelException by reference and writes back the object the base call ended with.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_ErpCompany_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_ErpCompany : GSTDALC.GST_ErpCompany_DALC
    {
        public GST_ErpCompany(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public DataSet GetAllErpCompanyList(ref WebtelException.WebtelException webexception)
        {
            // Null is replaced before the call, so the base method receives a non-null error
            // object to fill in.
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetDataGST_ErpCompanyList(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Filters the list by premise; the double id goes unchanged to the base
        /// GetDataGST_ErpCompanyByPremiseId.
        /// </summary>
        public DataSet GetAllErpCompanyListByPremiseID(double PremiseID, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetDataGST_ErpCompanyByPremiseId(PremiseID, ref e);
            webexception = e;
            return result;
        }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
