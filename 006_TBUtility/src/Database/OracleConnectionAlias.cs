// 003's GSTBLL namespace also holds a class named OracleConnection (its connection helper), so in
// files that import both GSTBLL and Oracle.ManagedDataAccess.Client (DBCommon) the name means the
// Oracle provider's connection, as those files use it.
global using OracleConnection = Oracle.ManagedDataAccess.Client.OracleConnection;
