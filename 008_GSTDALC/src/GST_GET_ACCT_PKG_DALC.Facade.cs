using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The accounting packages GetRemotClassObject.Masters.cs lists (unbound, taking the application
    /// object): the values of GSTUtility.AcctPkgDatabaseType, as rows of Id and Name.
    /// </summary>
    public class GST_GET_ACCT_PKG_DALC
    {
        public DataSet GST_GetAccountPkg(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            return AccountPackages();
        }

        private static DataSet AccountPackages()
        {
            DataTable table = new DataTable("AccountPackage");
            table.Columns.Add("Id", typeof(int));
            table.Columns.Add("Name", typeof(string));
            foreach (AcctPkgDatabaseType value in System.Enum.GetValues(typeof(AcctPkgDatabaseType)))
                table.Rows.Add((int)value, value.ToString());
            DataSet ds = new DataSet();
            ds.Tables.Add(table);
            return ds;
        }
    }
}
