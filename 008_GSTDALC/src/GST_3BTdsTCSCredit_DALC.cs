/*
 * Packs one period's GSTR-3B TDS/TCS credit amounts, plus five text and five numeric flag values,
 * into a MySQL parameter list. It then runs the procedure named by the caller through
 * ExecuteProcedureNew on a new instance built from the given application object, and returns that
 * call's bool.
 */
using System.Collections.Generic;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Saves the GSTR-3B TDS/TCS credit (table 6.2) of one assessee, premise and month: runs the named
    /// procedure with the period (@Fyear, @Month, @StateCode, @AssesseeId, @PremiseId, as the
    /// report procedures take them) and each value under its own name.
    /// </summary>
    public class GST_3BTdsTCSCredit_DALC : BaseDALC
    {
        /// <summary>
        /// Builds an instance with no application object. SaveTdsTCSCredit still works on it,
        /// because it runs the procedure on a fresh instance built from its own app argument.
        /// </summary>
        public GST_3BTdsTCSCredit_DALC()
        {
        }

        /// <summary>
        /// Binds the instance to the application object through BaseDALC. SaveTdsTCSCredit creates
        /// one of these for each call.
        /// </summary>
        public GST_3BTdsTCSCredit_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public bool SaveTdsTCSCredit(GSTApplicatationClass app, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal tds_itax, decimal tds_ctax, decimal tds_sttax, decimal tcs_ctax, decimal tcs_itax, decimal tcs_sttax, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // The list order is period first, then TDS, TCS, text flags and numeric flags. Each
            // value carries its own @ name.
            List<MySqlParameter> parameters = new List<MySqlParameter>();
            parameters.Add(new MySqlParameter("@Fyear", Fyear));
            parameters.Add(new MySqlParameter("@Month", Month));
            parameters.Add(new MySqlParameter("@StateCode", StateCode));
            // The ids arrive as double and are passed as they are, so these two parameters are
            // typed as double. For example, an id of 1234 goes in as the double 1234.0.
            parameters.Add(new MySqlParameter("@AssesseeId", GSTAsseessId));
            parameters.Add(new MySqlParameter("@PremiseId", GSTPremiseId));
            parameters.Add(new MySqlParameter("@tds_itax", tds_itax));
            parameters.Add(new MySqlParameter("@tds_ctax", tds_ctax));
            parameters.Add(new MySqlParameter("@tds_sttax", tds_sttax));
            parameters.Add(new MySqlParameter("@tcs_ctax", tcs_ctax));
            parameters.Add(new MySqlParameter("@tcs_itax", tcs_itax));
            parameters.Add(new MySqlParameter("@tcs_sttax", tcs_sttax));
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
            // A ref argument must match the parameter's declared type exactly, so the
            // BrasatiaException is held in a WebtelException variable first.
            WebtelException.WebtelException error = webexception;
            // The new instance owns the connection for this one call. The receiver's own
            // application object, if it has one, plays no part.
            return new GST_3BTdsTCSCredit_DALC(app).ExecuteProcedureNew(ProcName, parameters, ref error);
        }
    }
}
