/*
 * Exposes GSTR-1 report calls as static methods that build a Print_GSTReport_DALC from the
 * caller's application object and pass the error object in and back out as a BrasatiaException. It
 * also checks the organisation's MySQL schema to decide whether GSTR-1 supply is keyed by bill-to
 * state or place of supply.
 */
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The GSTR-1 report calls GetRemotClassObject makes by the name Print_GSTReportDALC, joined to
    /// Print_GSTReport_DALC (Print_GSTReport_DALC.cs) on the organisation database.
    /// </summary>
    public static class Print_GSTReportDALC
    {
        public static bool Print_GSTReportDALC_UpdatePartyInfoGSTR1_ByUSPName(IGSTApplicatationClass obj_GSTApplicatationClass, int Fyear, int Month, string ProcName, double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            // A null error object, or one that is not a BrasatiaException, is replaced by a new
            // BrasatiaException, and that replacement is written back to the caller.
            BrasatiaException.BrasatiaException e = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // The cast throws InvalidCastException when the interface object is not a
            // GSTApplicatationClass.
            bool result = new Print_GSTReport_DALC((GSTApplicatationClass)obj_GSTApplicatationClass).UpdatePartyInfoGSTR1_ByUSPName(Fyear, Month, ProcName, AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }

        public static bool Print_GSTReportDALC_UpdatePartyInfoGSTR1_ByUSPName(IGSTApplicatationClass obj_GSTApplicatationClass, int Fyear, int Month, int Month1, string ProcName, double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // Month and Month1 go to the quarterly variant, so this overload differs from the one
            // above only by that extra month.
            bool result = new Print_GSTReport_DALC((GSTApplicatationClass)obj_GSTApplicatationClass).UpdatePartyInfoGSTR1_ByUSPNameQtr(Fyear, Month, Month1, ProcName, AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// BillToState when a table of the organisation database keeps a BillToStateCode column,
        /// else PlaceOfSupply.
        /// </summary>
        public static int_GSTR1SupplyType IsBillToState(IGSTApplicatationClass obj_GSTApplicatationClass)
        {
            // PlaceOfSupply is also the result when the server connection cannot be created or
            // opened.
            int_GSTR1SupplyType result = int_GSTR1SupplyType.PlaceOfSupply;
            if (!clsMySQLDatabaseUtil.CreateMySQLServerConnection())
                return result;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(clsMySQLDatabaseUtil.ServerConnectionName);
            if (db.OpenConnection())
            {
                MySqlCommand cmd = new MySqlCommand("select count(*) from information_schema.COLUMNS where TABLE_SCHEMA = @db and COLUMN_NAME = 'BillToStateCode'");
                cmd.Parameters.AddWithValue("@db", obj_GSTApplicatationClass.Getdbname());
                // Any count above zero, such as 1 or 4 tables with the column, selects
                // BillToState.
                if (System.Convert.ToInt32(db.ExecuteScalar(cmd)) > 0)
                    result = int_GSTR1SupplyType.BillToState;
                db.CloseConnection();
            }
            return result;
        }
    }
}
