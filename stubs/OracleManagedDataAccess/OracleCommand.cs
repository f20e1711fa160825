// Stand-in for the Oracle managed data provider's command (see OracleConnection.cs): it runs only on
// an open connection, which this machine never gives.
using System;
using System.Data;
using System.Data.Common;

namespace Oracle.ManagedDataAccess.Client
{
    /// <summary>
    /// Unlike the real Oracle command, whose parameters are typed OracleParameter objects, this
    /// stub's Parameters is a plain list that takes any object.
    /// </summary>
    public sealed class OracleCommand : DbCommand
    {
        private readonly DataParameterCollectionStandIn parameters = new DataParameterCollectionStandIn();

        public OracleCommand() { }

        public OracleCommand(string commandText)
        {
            CommandText = commandText;
        }

        public OracleCommand(string commandText, OracleConnection connection)
        {
            CommandText = commandText;
            Connection = connection;
        }

        public override string CommandText { get; set; }
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }
        public new OracleConnection Connection { get; set; }
        public new OracleTransaction Transaction { get; set; }

        protected override DbConnection DbConnection
        {
            get { return Connection; }
            set { Connection = (OracleConnection)value; }
        }

        protected override DbTransaction DbTransaction
        {
            get { return Transaction; }
            set { Transaction = (OracleTransaction)value; }
        }

        protected override DbParameterCollection DbParameterCollection { get { return parameters; } }

        public override void Cancel() { }
        public override void Prepare() { }

        /// <summary>
        /// ExecuteNonQuery, ExecuteScalar and ExecuteDbDataReader throw InvalidOperationException
        /// whatever the connection's state. The real command runs the statement once its connection
        /// is open.
        /// </summary>
        public override int ExecuteNonQuery()
        {
            throw NotOpen();
        }

        public override object ExecuteScalar()
        {
            throw NotOpen();
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            throw NotOpen();
        }

        /// <summary>
        /// CreateParameter, and so this method, throws NotSupportedException here. The real Oracle
        /// command returns a new OracleParameter.
        /// </summary>
        protected override DbParameter CreateDbParameter()
        {
            throw new NotSupportedException("Oracle parameters are not available on this machine.");
        }

        private static Exception NotOpen()
        {
            return new InvalidOperationException("The Oracle connection is not open.");
        }

        private sealed class DataParameterCollectionStandIn : DbParameterCollection
        {
            private readonly System.Collections.ArrayList items = new System.Collections.ArrayList();
            public override int Count { get { return items.Count; } }
            public override object SyncRoot { get { return items.SyncRoot; } }
            public override int Add(object value) { return items.Add(value); }
            public override void AddRange(Array values) { items.AddRange(values); }
            public override void Clear() { items.Clear(); }
            public override bool Contains(object value) { return items.Contains(value); }
            public override bool Contains(string value) { return IndexOf(value) >= 0; }
            public override void CopyTo(Array array, int index) { items.CopyTo(array, index); }
            public override System.Collections.IEnumerator GetEnumerator() { return items.GetEnumerator(); }
            public override int IndexOf(object value) { return items.IndexOf(value); }
            public override int IndexOf(string parameterName)
            {
                for (int i = 0; i < items.Count; i++)
                {
                    if (((DbParameter)items[i]).ParameterName == parameterName) return i;
                }
                return -1;
            }
            public override void Insert(int index, object value) { items.Insert(index, value); }
            public override void Remove(object value) { items.Remove(value); }
            public override void RemoveAt(int index) { items.RemoveAt(index); }
            public override void RemoveAt(string parameterName) { items.RemoveAt(IndexOf(parameterName)); }
            protected override DbParameter GetParameter(int index) { return (DbParameter)items[index]; }
            protected override DbParameter GetParameter(string parameterName) { return (DbParameter)items[IndexOf(parameterName)]; }
            protected override void SetParameter(int index, DbParameter value) { items[index] = value; }
            protected override void SetParameter(string parameterName, DbParameter value) { items[IndexOf(parameterName)] = value; }
        }
    }
}
