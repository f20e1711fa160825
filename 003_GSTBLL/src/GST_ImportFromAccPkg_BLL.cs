/*
 * Opens an accounting-package database and pulls query results from it through
 * GST_ImportFromAccPkg_DAL, using the remote client. Both methods bracket their DAL call with
 * checktransactionDB and commitAllDB, and both retry a SocketException while the dr field equals
 * Yes. Unlike the other wrappers, neither exposes a webexception to the caller: each assigns a new
 * one to the class field and passes none to the DAL.
 */
using System;

using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;
using System.Windows.Forms;
using System.Data;

namespace GSTBLL
{
    public partial class GST_ImportFromAccPkg_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;
        DialogResult dr;

        public GST_ImportFromAccPkg_BLL()
        {
        }

        #region Function Related To Accounting Package Database Connection

        /// <summary>
        /// Returns the DAL's connection status code. If the call throws and is not retried, the
        /// method returns Webconstants.FAILURE.
        /// </summary>
        public int Open(string conString, AcctPkgDatabaseType acctPkgDatabaseType)
        {
            int conn_Status = Webconstants.FAILURE;
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);

                    conn_Status = GST_ImportFromAccPkg_DAL.Open(remoteClient, conString, acctPkgDatabaseType);
                    Databaseprocess.commitAllDB(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dr = ShowInformation.ShowWebServiceErr(this);
                    if (dr == System.Windows.Forms.DialogResult.Retry)
                    {
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    else
                    {
                        Databaseprocess.ShowTransactionBll(this);
                    }
                }
                catch (Exception exGenaral)
                {
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://WebTravelsNet/BLL/TRN_TransactionHeader_BLL.cs-CompaniesInDBFile-L-142");
                    // Setting dr to None ends the loop even when an earlier socket retry left it
                    // at Yes.
                    dr = System.Windows.Forms.DialogResult.None;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);
            return conn_Status;
        }

        /// <summary>
        /// Runs query against the package database described by conString and acctPkgDatabaseType.
        /// </summary>
        public DataSet GetDataFromAccPkg(string conString, AcctPkgDatabaseType acctPkgDatabaseType, string query)
        {
            // It starts as null, so a general error returns null rather than an empty data set,
            // and callers must check for it.
            DataSet dsPkgData = null;
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    dsPkgData = GST_ImportFromAccPkg_DAL.GetDataFromAccPkg(remoteClient, conString, acctPkgDatabaseType, query);
                    Databaseprocess.commitAllDB(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dr = ShowInformation.ShowWebServiceErr(this);
                    if (dr == System.Windows.Forms.DialogResult.Retry)
                    {
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    else
                    {
                        Databaseprocess.ShowTransactionBll(this);
                    }
                }
                catch (Exception exGenaral)
                {
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://WebTravelsNet/BLL/TRN_TransactionHeader_BLL.cs-CompaniesInDBFile-L-142");
                    dr = System.Windows.Forms.DialogResult.None;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);
            return dsPkgData;
        }
        #endregion 
    }
}
