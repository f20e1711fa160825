/*
 * Wraps backup and restore calls on objDACGST_BackupRestore: a per-premise backup string,
 * per-table and free-form query results, the schema, and single or bulk inserts. Every method
 * connects remoteClient to ClientDBName, makes one data-layer call and disconnects. All of them
 * except GetSchemaData retry while the Result field is Retry after a socket error. General errors
 * show a message and set Result to None, which ends the loop with the default return value.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using System.Xml;


namespace GSTBLL
{
    public partial class GST_BackupRestoreBLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Exwebtel;
        /// <summary>
        /// Controls the retry loops. It is always assigned in a catch before the while test, so
        /// leftovers from other calls do not matter.
        /// </summary>
        System.Windows.Forms.DialogResult Result;

        public GST_BackupRestoreBLL()
        { }
        /// <summary>
        /// Returns the string from objDACGST_BackupRestore.FindSum for the assessee and premise, or
        /// an empty string if every attempt fails. ds is handed through to that call.
        /// </summary>
        public String GetPremiseBackup(Int32 AssesseeId, Int32 PremiseID, DataSet ds)
        {
            String Result1 = "";
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BackupRestore.FindSum(remoteClient, AssesseeId, PremiseID, ds);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    // Yes becomes Retry and the same call is made again. Other answers call
                    // ExitToApplication.
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    // None ends the loop, so the caller gets the empty string and cannot tell it
                    // apart from an empty result.
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }

        /// <summary>
        /// Fetches TableName's rows for one assessee and premise. An empty DataSet comes back when
        /// the call never succeeds.
        /// </summary>
        public DataSet GetQuery(Int32 AssesseeId, Int32 PremiseID, string TableName)
        {
            DataSet Result1 = new DataSet();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BackupRestore.GetQuery(remoteClient, AssesseeId, PremiseID, TableName);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        /// <summary>
        /// Makes a single attempt with no loop. After any caught error it returns the empty DataSet
        /// created at the start.
        /// </summary>
        public DataSet GetSchemaData()
        {
            DataSet Result1 = new DataSet();
            try
            {
                Boolean flag = remoteClient.Connect(ClientDBName);
                Result1 = objDACGST_BackupRestore.GetSchemaData(remoteClient);
                remoteClient.Disconnect();
            }
            catch (System.Net.Sockets.SocketException ex1)
            {
                Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                if (Result == System.Windows.Forms.DialogResult.Yes)
                {
                    Result = System.Windows.Forms.DialogResult.Retry;
                }
                else
                {
                    bll_UtilFunction.ExitToApplication(this);
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
            }
            return Result1;
        }
        /// <summary>
        /// webexception is ref here but passed as out, so whenever the data call returns, the
        /// caller's object is replaced. The result stays 0 if every attempt fails.
        /// </summary>
        public Int64 InsertQuery(string Query, ref BrasatiaException.BrasatiaException webexception)
        {
            Int64 Result1 = 0;
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BackupRestore.InsertQuery(remoteClient, Query, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        /// <summary>
        /// Converts xdoc with XMLToDataset inside the call expression after Connect, so a
        /// conversion error lands in the general catch, and each retry converts again. PartyList is
        /// passed by ref so the data layer can give the caller back a different Hashtable.
        /// </summary>
        public Boolean InsertQueryBulk(string tagName, XmlDocument xdoc, Hashtable AssesseeList, ref Hashtable PartyList, ref BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            do
            {
                try
                {

                    Boolean flag = remoteClient.Connect(ClientDBName);
                    // The converted DataSet is built fresh for each attempt and is not kept after
                    // the call.
                    Result1 = objDACGST_BackupRestore.InsertQueryBulk(remoteClient, tagName, bll_UtilFunction.XMLToDataset(xdoc), AssesseeList, ref PartyList, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }

        /// <summary>
        /// Runs Query against BackupTable in the data layer and returns its DataSet, or an empty
        /// DataSet when every attempt fails.
        /// </summary>
        public DataSet GetDynamicQuery(string BackupTable, string Query)
        {
            DataSet Result1 = new DataSet();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BackupRestore.GetDynamicQuery(remoteClient, BackupTable, Query);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    // A general error stops the loop here as well, so the query is not run again
                    // without a socket failure.
                    Result = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
    }
}
