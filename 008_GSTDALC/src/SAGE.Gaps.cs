using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What SAGE calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class SAGE
    {
        private static class clsPasswordTransformer
        {
            /// <summary>The stored password through the program's password cipher (leoUpdate.LEO_clsPasswordEncrip).</summary>
            public static string sgGetPlainPassword(string stored)
            {
                return new leoUpdate.LEO_clsPasswordEncrip().Decript(stored);
            }
        }

        private static class clsSQLConnectionUtil
        {
            public static void g_PrivateCloseSQLConnection(System.Data.SqlClient.SqlConnection connection)
            {
                if (connection != null)
                    connection.Close();
            }
        }
    }
}
