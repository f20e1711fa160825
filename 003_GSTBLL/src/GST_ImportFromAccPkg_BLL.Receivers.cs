/*
 * Forwards accounting-package access for GST_ImportFromAccPkg_BLL to the remote object. Open asks
 * the server to open a connection for a connection string and package database type and returns
 * its integer result, and GetDataFromAccPkg runs a query against that source and returns the rows
 * as a DataSet.
 */
using System.Data;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The accounting-package receiver of GST_ImportFromAccPkg_BLL, joined to the server object's accounting-package members.</summary>
    public partial class GST_ImportFromAccPkg_BLL
    {
        static class GST_ImportFromAccPkg_DAL
        {
            public static int Open(GetRemotClassObject remoteClient, string conString, AcctPkgDatabaseType acctPkgDatabaseType)
            {
                return remoteClient.OpenConnectionForAccPkg(conString, acctPkgDatabaseType);
            }
            public static DataSet GetDataFromAccPkg(GetRemotClassObject remoteClient, string conString, AcctPkgDatabaseType acctPkgDatabaseType, string query)
            {
                return remoteClient.GetDataFromAccPkg(conString, acctPkgDatabaseType, query);
            }
        }
    }
}
