/*
 * Passes one month's GSTR-3B payment-of-tax figures to a stored procedure named by the caller.
 * SaveG3B_PaymentOfTax builds a MySqlParameter list: the five period keys, then four groups (int,
 * cen, st, cess) of nine amounts each, then ten flags, each named after its argument with @ in
 * front. It runs the list through ExecuteProcedureNew on a new instance bound to the given
 * application object and returns that call's bool.
 */
using System.Collections.Generic;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Saves the GSTR-3B payment of tax (table 6.1) of one assessee, premise and month: runs the named
    /// procedure with the period (@Fyear, @Month, @StateCode, @AssesseeId, @PremiseId, as the
    /// report procedures take them) and each value under its own name.
    /// </summary>
    public class GST_3BPaymentOfTax_DALC : BaseDALC
    {
        /// <summary>
        /// Unbound instance; the save still works on it because it builds its own bound instance
        /// from app.
        /// </summary>
        public GST_3BPaymentOfTax_DALC()
        {
        }

        /// <summary>
        /// Binds the instance to an application object through BaseDALC.
        /// </summary>
        public GST_3BPaymentOfTax_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// The instance this is called on takes no part in the save; only app chooses where it
        /// runs. Worked count: 5 period values + 4 groups × 9 amounts + 10 flags = 51 parameters.
        /// </summary>
        public bool SaveG3B_PaymentOfTax(GSTApplicatationClass app, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception, decimal int_taxpayable, decimal int_inttax, decimal int_centax, decimal int_sttax, decimal int_cess, decimal int_taxpaidtds, decimal int_taxpaidcash, decimal int_interest, decimal int_latefee, decimal cen_taxpayable, decimal cen_inttax, decimal cen_centax, decimal cen_sttax, decimal cen_cess, decimal cen_taxpaidtds, decimal cen_taxpaidcash, decimal cen_interest, decimal cen_latefee, decimal st_taxpayable, decimal st_inttax, decimal st_centax, decimal st_sttax, decimal st_cess, decimal st_taxpaidtds, decimal st_taxpaidcash, decimal st_interest, decimal st_latefee, decimal cess_taxpayable, decimal cess_inttax, decimal cess_centax, decimal cess_sttax, decimal cess_cess, decimal cess_taxpaidtds, decimal cess_taxpaidcash, decimal cess_interest, decimal cess_latefee, string FlagC1, string FlagC2, string FlagC3, string FlagC4, string FlagC5, decimal FlagN1, decimal FlagN2, decimal FlagN3, decimal FlagN4, decimal FlagN5)
        {
            // Within each group the order is taxpayable, inttax, centax, sttax, cess, taxpaidtds,
            // taxpaidcash, interest, latefee. A new amount needs both an argument and an Add line
            // in its group.
            List<MySqlParameter> parameters = new List<MySqlParameter>();
            parameters.Add(new MySqlParameter("@Fyear", Fyear));
            parameters.Add(new MySqlParameter("@Month", Month));
            parameters.Add(new MySqlParameter("@StateCode", StateCode));
            // The ids arrive as double and go into the parameters as double values, without
            // conversion to integers.
            parameters.Add(new MySqlParameter("@AssesseeId", GSTAsseessId));
            parameters.Add(new MySqlParameter("@PremiseId", GSTPremiseId));
            parameters.Add(new MySqlParameter("@int_taxpayable", int_taxpayable));
            parameters.Add(new MySqlParameter("@int_inttax", int_inttax));
            parameters.Add(new MySqlParameter("@int_centax", int_centax));
            parameters.Add(new MySqlParameter("@int_sttax", int_sttax));
            parameters.Add(new MySqlParameter("@int_cess", int_cess));
            parameters.Add(new MySqlParameter("@int_taxpaidtds", int_taxpaidtds));
            parameters.Add(new MySqlParameter("@int_taxpaidcash", int_taxpaidcash));
            parameters.Add(new MySqlParameter("@int_interest", int_interest));
            parameters.Add(new MySqlParameter("@int_latefee", int_latefee));
            // The cen group repeats the int group's nine fields in the same order.
            parameters.Add(new MySqlParameter("@cen_taxpayable", cen_taxpayable));
            parameters.Add(new MySqlParameter("@cen_inttax", cen_inttax));
            parameters.Add(new MySqlParameter("@cen_centax", cen_centax));
            parameters.Add(new MySqlParameter("@cen_sttax", cen_sttax));
            parameters.Add(new MySqlParameter("@cen_cess", cen_cess));
            parameters.Add(new MySqlParameter("@cen_taxpaidtds", cen_taxpaidtds));
            parameters.Add(new MySqlParameter("@cen_taxpaidcash", cen_taxpaidcash));
            parameters.Add(new MySqlParameter("@cen_interest", cen_interest));
            parameters.Add(new MySqlParameter("@cen_latefee", cen_latefee));
            // The st group follows with the same nine fields.
            parameters.Add(new MySqlParameter("@st_taxpayable", st_taxpayable));
            parameters.Add(new MySqlParameter("@st_inttax", st_inttax));
            parameters.Add(new MySqlParameter("@st_centax", st_centax));
            parameters.Add(new MySqlParameter("@st_sttax", st_sttax));
            parameters.Add(new MySqlParameter("@st_cess", st_cess));
            parameters.Add(new MySqlParameter("@st_taxpaidtds", st_taxpaidtds));
            parameters.Add(new MySqlParameter("@st_taxpaidcash", st_taxpaidcash));
            parameters.Add(new MySqlParameter("@st_interest", st_interest));
            parameters.Add(new MySqlParameter("@st_latefee", st_latefee));
            // The cess group closes the amounts. Its own cess field makes the name cess_cess.
            parameters.Add(new MySqlParameter("@cess_taxpayable", cess_taxpayable));
            parameters.Add(new MySqlParameter("@cess_inttax", cess_inttax));
            parameters.Add(new MySqlParameter("@cess_centax", cess_centax));
            parameters.Add(new MySqlParameter("@cess_sttax", cess_sttax));
            parameters.Add(new MySqlParameter("@cess_cess", cess_cess));
            parameters.Add(new MySqlParameter("@cess_taxpaidtds", cess_taxpaidtds));
            parameters.Add(new MySqlParameter("@cess_taxpaidcash", cess_taxpaidcash));
            parameters.Add(new MySqlParameter("@cess_interest", cess_interest));
            parameters.Add(new MySqlParameter("@cess_latefee", cess_latefee));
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
            // A ref argument must match the parameter's type exactly, so the BrasatiaException is
            // copied into a WebtelException variable. webexception is not reassigned afterwards,
            // so an object the call stores into error stays here.
            WebtelException.WebtelException error = webexception;
            // A second instance is built from app for the call instead of using this one.
            return new GST_3BPaymentOfTax_DALC(app).ExecuteProcedureNew(ProcName, parameters, ref error);
        }
    }
}
