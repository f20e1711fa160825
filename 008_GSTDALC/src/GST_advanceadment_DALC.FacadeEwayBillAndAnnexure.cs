using GSTDALC.CommonValidation;
using GSTEntity.SalesRegTransaction;
using System.Collections.Generic;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_advanceadment_DALC
    {
        public DataSet GetCurrentMonthData(GSTApplicatationClass connection, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }

        /// <summary>Saves the entity list in one transaction (BaseDALC.InsertNew).</summary>
        public bool Insert(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
