/*
 * Empties all MySQL connector connection pools with one static call.
 */
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>Clears the pooled MySQL connections.</summary>
    public static class ConnectionPoolCleaner
    {
        public static void ClearAllPools()
        {
            MySqlConnection.ClearAllPools();
        }
    }
}
