/*
 * Passes one month's GSTR-3B exempt, nil-rated and non-GST inward figures to a stored procedure
 * named by the caller. SaveG3B_InterIntra lists the five period keys, four amounts and ten flags
 * as MySqlParameters named after their arguments. It runs them through ExecuteProcedureNew on an
 * instance built from the given application object.
 */
using System.Collections.Generic;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Saves the GSTR-3B exempt, nil-rated and non-GST inward supplies (table 5) of one assessee, premise and month: runs the named
    /// procedure with the period (@Fyear, @Month, @StateCode, @AssesseeId, @PremiseId, as the
    /// report procedures take them) and each value under its own name.
    /// </summary>
    public class GST_3BExmniLNonGST_DALC : BaseDALC
    {
        /// <summary>
        /// Unbound instance; the save still works on it because the save binds its own instance
        /// from app.
        /// </summary>
        public GST_3BExmniLNonGST_DALC()
        {
        }

        /// <summary>
        /// Binds the instance to an application object through BaseDALC.
        /// </summary>
        public GST_3BExmniLNonGST_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Returns ExecuteProcedureNew's bool. Worked count: 5 period values + 4 amounts + 10 flags
        /// = 19 parameters.
        /// </summary>
        public bool SaveG3B_InterIntra(GSTApplicatationClass app, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal exempt_interstate, decimal exempt_intrastate, decimal non_interstate, decimal non_intrastate, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            List<MySqlParameter> parameters = new List<MySqlParameter>();
            parameters.Add(new MySqlParameter("@Fyear", Fyear));
            parameters.Add(new MySqlParameter("@Month", Month));
            parameters.Add(new MySqlParameter("@StateCode", StateCode));
            parameters.Add(new MySqlParameter("@AssesseeId", GSTAsseessId));
            parameters.Add(new MySqlParameter("@PremiseId", GSTPremiseId));
            // The amounts come in two pairs, exempt then non, each with the interstate value
            // first.
            parameters.Add(new MySqlParameter("@exempt_interstate", exempt_interstate));
            parameters.Add(new MySqlParameter("@exempt_intrastate", exempt_intrastate));
            parameters.Add(new MySqlParameter("@non_interstate", non_interstate));
            parameters.Add(new MySqlParameter("@non_intrastate", non_intrastate));
            // The flags pass through untouched: five strings, then five decimals.
            parameters.Add(new MySqlParameter("@FlagC1", FlagC1));
            parameters.Add(new MySqlParameter("@FlagC2", FlagC2));
            parameters.Add(new MySqlParameter("@FlagC3", FlagC3));
            parameters.Add(new MySqlParameter("@FlagC4", FlagC4));
            parameters.Add(new MySqlParameter("@FlagC5", FlagC5));
            parameters.Add(new MySqlParameter("@FlagN1", FlagN1));
            parameters.Add(new MySqlParameter("@FlagN2", FlagN2));
            parameters.Add(new MySqlParameter("@FlagN3", FlagN3));
            parameters.Add(new MySqlParameter("@FlagN4", FlagN4));
            parameters.Add(new MySqlParameter("@FlagN5", FlagN5));
            // Copied into a WebtelException variable because ref needs an exact type match.
            // webexception is not reassigned, so an object the call stores into error does not
            // reach the caller.
            WebtelException.WebtelException error = webexception;
            return new GST_3BExmniLNonGST_DALC(app).ExecuteProcedureNew(ProcName, parameters, ref error);
        }
    }
}
