/*
 * Runs a stored procedure named by the caller for one period through BaseDALC.ExecuteProcedure. It
 * builds the four period-key parameters and returns the procedure's DataSet, and a null error
 * reference is swapped for a new WebtelException that goes back to the caller.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>The GSTR-4 calls of GetRemotClassObject.CreditsAndTally.cs and .StagingAndGstr4.cs: the named procedure run with the period keys (BaseDALC.ExecuteProcedure).</summary>
    internal sealed partial class GstDalcExtras : BaseDALC
    {
        public GstDalcExtras(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetGSTR4Json(string ProcName, double AssesseeId, double PremiseId, int Fyear, int Month, ref WebtelException.WebtelException webexception)
        {
            // Every procedure named in ProcName receives the same four inputs under these fixed
            // names. AssesseeId and PremiseId are passed as doubles, and Fyear and Month as ints.
            List<MySqlParameter> parameters = new List<MySqlParameter>();
            parameters.Add(new MySqlParameter("I_ASSESSEEID", AssesseeId));
            parameters.Add(new MySqlParameter("I_PREMISE_ID", PremiseId));
            parameters.Add(new MySqlParameter("I_FYEAR", Fyear));
            parameters.Add(new MySqlParameter("I_MONTHID", Month));
            // The error object is replaced only when null, and it is written back after the call.
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = ExecuteProcedure(ProcName, parameters, ref e);
            webexception = e;
            return result;
        }
    }
}
