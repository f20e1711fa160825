// Stand-in for the Oracle managed data provider's transaction (see OracleConnection.cs): none can be
// begun here, since no connection opens.
using System.Data;
using System.Data.Common;

namespace Oracle.ManagedDataAccess.Client
{
    public sealed class OracleTransaction : DbTransaction
    {
        private readonly OracleConnection connection;

        internal OracleTransaction(OracleConnection connection)
        {
            this.connection = connection;
        }

        public override IsolationLevel IsolationLevel { get { return IsolationLevel.ReadCommitted; } }
        protected override DbConnection DbConnection { get { return connection; } }
        public override void Commit() { }
        public override void Rollback() { }
    }
}
