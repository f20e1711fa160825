// Stand-in for the Oracle managed data provider's data adapter (see OracleConnection.cs): Fill opens
// the connection and so fails here as it does on a machine without an Oracle server.
using System.Data.Common;

namespace Oracle.ManagedDataAccess.Client
{
    public sealed class OracleDataAdapter : DbDataAdapter
    {
        public OracleDataAdapter() { }

        public OracleDataAdapter(string selectCommandText, OracleConnection connection)
        {
            SelectCommand = new OracleCommand(selectCommandText, connection);
        }

        public OracleDataAdapter(string selectCommandText, string connectionString)
        {
            SelectCommand = new OracleCommand(selectCommandText, new OracleConnection(connectionString));
        }

        public OracleDataAdapter(OracleCommand selectCommand)
        {
            SelectCommand = selectCommand;
        }
    }
}
