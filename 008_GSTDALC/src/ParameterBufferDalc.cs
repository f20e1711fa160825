using System.Collections.Generic;
using System.Data;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The business vertical details GetRemotClassObject.Gstr3BAndRegistration.cs saves and reads: rows of
    /// GST_BusinessVerticalDetails (the entity's table) in the organisation database, saved as entity
    /// lists (InsertNew) and read for one assessee, premise and financial year (the fk_assesseeid,
    /// fk_premiseid and FinanacialYear columns, as the other period tables name them).
    /// </summary>
    public class ParameterBufferDalc : BaseDALC
    {
        private readonly GSTApplicatationClass app;

        public ParameterBufferDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            app = obj_GSTApplicatationClass;
        }

        public bool GST_InputDistribution_DALC_InsertDistribution(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet GST_GetBusinessVerticalDetailsData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            if (!clscustomValidation.CompDetails(app.ToString()))
                return ds;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(app.ToString());
            if (db.OpenConnection())
            {
                MySqlCommand cmd = new MySqlCommand();
                cmd.Parameters.AddWithValue("@assessee", AssesseeId);
                cmd.Parameters.AddWithValue("@premise", PremiseId);
                cmd.Parameters.AddWithValue("@fyear", Fyear);
                ds = db.GetDataSet(cmd, new List<string> { "select * from GST_BusinessVerticalDetails where fk_assesseeid = @assessee and fk_premiseid = @premise and FinanacialYear = @fyear" }, new List<string> { "GST_BusinessVerticalDetails" });
                db.CloseConnection();
            }
            return ds;
        }
    }
}
