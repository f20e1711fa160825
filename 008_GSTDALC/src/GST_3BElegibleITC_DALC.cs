/*
 * Passes one month's GSTR-3B eligible ITC figures to a stored procedure whose name the caller
 * supplies. SaveG3B_ITCDate packs the period keys, forty amounts and ten flag values into a
 * MySqlParameter list, each named after its argument with @ in front. It then runs the list
 * through ExecuteProcedureNew on a new instance bound to the given application object. The list
 * follows the signature's order: five period keys, then rows a1 to a5, b1, b2, c, d1 and d2 with
 * four amounts each, then the flags.
 */
using System.Collections.Generic;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Saves the GSTR-3B eligible ITC (table 4) of one assessee, premise and month: runs the named
    /// procedure with the period (@Fyear, @Month, @StateCode, @AssesseeId, @PremiseId, as the
    /// report procedures take them) and each value under its own name.
    /// </summary>
    public class GST_3BElegibleITC_DALC : BaseDALC
    {
        /// <summary>
        /// Leaves the instance unbound. SaveG3B_ITCDate still works on such an instance because it
        /// builds its own bound instance from app.
        /// </summary>
        public GST_3BElegibleITC_DALC()
        {
        }

        /// <summary>
        /// Binds the instance to an application object through BaseDALC.
        /// </summary>
        public GST_3BElegibleITC_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Returns ExecuteProcedureNew's bool. The instance this is called on plays no part in the
        /// save; only app chooses where it runs. Worked count: 5 period values + 10 rows × 4
        /// amounts + 10 flags = 55 parameters.
        /// </summary>
        public bool SaveG3B_ITCDate(GSTApplicatationClass app, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal a1_itax, decimal a1_ctax, decimal a1_stax, decimal a1_cess, decimal a2_itax, decimal a2_ctax, decimal a2_stax, decimal a2_cess, decimal a3_itax, decimal a3_ctax, decimal a3_stax, decimal a3_cess, decimal a4_itax, decimal a4_ctax, decimal a4_stax, decimal a4_cess, decimal a5_itax, decimal a5_ctax, decimal a5_stax, decimal a5_cess, decimal b1_itax, decimal b1_ctax, decimal b1_stax, decimal b1_cess, decimal b2_itax, decimal b2_ctax, decimal b2_stax, decimal b2_cess, decimal c_itax, decimal c_ctax, decimal c_stax, decimal c_cess, decimal d1_itax, decimal d1_ctax, decimal d1_stax, decimal d1_cess, decimal d2_itax, decimal d2_ctax, decimal d2_stax, decimal d2_cess, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // Each row's amounts are added in the order itax, ctax, stax, cess. A new value
            // therefore needs both a new argument and a new Add line here.
            List<MySqlParameter> parameters = new List<MySqlParameter>();
            parameters.Add(new MySqlParameter("@Fyear", Fyear));
            parameters.Add(new MySqlParameter("@Month", Month));
            parameters.Add(new MySqlParameter("@StateCode", StateCode));
            // The ids arrive as double and go into the parameters as double values, without
            // conversion to integers.
            parameters.Add(new MySqlParameter("@AssesseeId", GSTAsseessId));
            parameters.Add(new MySqlParameter("@PremiseId", GSTPremiseId));
            parameters.Add(new MySqlParameter("@a1_itax", a1_itax));
            parameters.Add(new MySqlParameter("@a1_ctax", a1_ctax));
            parameters.Add(new MySqlParameter("@a1_stax", a1_stax));
            parameters.Add(new MySqlParameter("@a1_cess", a1_cess));
            parameters.Add(new MySqlParameter("@a2_itax", a2_itax));
            parameters.Add(new MySqlParameter("@a2_ctax", a2_ctax));
            parameters.Add(new MySqlParameter("@a2_stax", a2_stax));
            parameters.Add(new MySqlParameter("@a2_cess", a2_cess));
            parameters.Add(new MySqlParameter("@a3_itax", a3_itax));
            parameters.Add(new MySqlParameter("@a3_ctax", a3_ctax));
            parameters.Add(new MySqlParameter("@a3_stax", a3_stax));
            parameters.Add(new MySqlParameter("@a3_cess", a3_cess));
            parameters.Add(new MySqlParameter("@a4_itax", a4_itax));
            parameters.Add(new MySqlParameter("@a4_ctax", a4_ctax));
            parameters.Add(new MySqlParameter("@a4_stax", a4_stax));
            parameters.Add(new MySqlParameter("@a4_cess", a4_cess));
            parameters.Add(new MySqlParameter("@a5_itax", a5_itax));
            parameters.Add(new MySqlParameter("@a5_ctax", a5_ctax));
            parameters.Add(new MySqlParameter("@a5_stax", a5_stax));
            parameters.Add(new MySqlParameter("@a5_cess", a5_cess));
            // The b rows follow the five a rows. c below is a single row with no number, and d has
            // two rows.
            parameters.Add(new MySqlParameter("@b1_itax", b1_itax));
            parameters.Add(new MySqlParameter("@b1_ctax", b1_ctax));
            parameters.Add(new MySqlParameter("@b1_stax", b1_stax));
            parameters.Add(new MySqlParameter("@b1_cess", b1_cess));
            parameters.Add(new MySqlParameter("@b2_itax", b2_itax));
            parameters.Add(new MySqlParameter("@b2_ctax", b2_ctax));
            parameters.Add(new MySqlParameter("@b2_stax", b2_stax));
            parameters.Add(new MySqlParameter("@b2_cess", b2_cess));
            parameters.Add(new MySqlParameter("@c_itax", c_itax));
            parameters.Add(new MySqlParameter("@c_ctax", c_ctax));
            parameters.Add(new MySqlParameter("@c_stax", c_stax));
            parameters.Add(new MySqlParameter("@c_cess", c_cess));
            parameters.Add(new MySqlParameter("@d1_itax", d1_itax));
            parameters.Add(new MySqlParameter("@d1_ctax", d1_ctax));
            parameters.Add(new MySqlParameter("@d1_stax", d1_stax));
            parameters.Add(new MySqlParameter("@d1_cess", d1_cess));
            parameters.Add(new MySqlParameter("@d2_itax", d2_itax));
            parameters.Add(new MySqlParameter("@d2_ctax", d2_ctax));
            parameters.Add(new MySqlParameter("@d2_stax", d2_stax));
            parameters.Add(new MySqlParameter("@d2_cess", d2_cess));
            // The flags pass through untouched: five strings first, then five decimals.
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
            // A ref argument must match the parameter's type exactly, so the BrasatiaException is
            // copied into a WebtelException variable. webexception is not reassigned afterwards,
            // so an object the call stores into error stays here.
            WebtelException.WebtelException error = webexception;
            // A second instance is built from app for the call instead of using this one.
            return new GST_3BElegibleITC_DALC(app).ExecuteProcedureNew(ProcName, parameters, ref error);
        }
    }
}
