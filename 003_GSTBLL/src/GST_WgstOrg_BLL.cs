/*
 * Runs single database jobs on remoteClient: listing and inserting organisations in a database
 * named by a fixed literal, reading the configured database name, and making backups and restores
 * after selecting ClientDBName. Every job except GetConfigDBName selects a database, calls one
 * data-access helper and closes the connection. Only selectWgstOrg loops on a retry answer; the
 * others prompt once after a socket error and return. Non-socket errors are not shown but are
 * added to the webexception carrier, except in GetConfigDBName, which discards them, so callers
 * must inspect webexception or the returned value.
 */
using System;
using GSTEntity;
using BrasatiaException;
using GSTDALC;
using System.Windows.Forms;
using System.Data;
using Services;
namespace GSTBLL
{
    public partial class GST_WgstOrg_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webex;
        /// <summary>
        /// Last retry-prompt answer shared by all methods; only selectWgstOrg loops on it, and the
        /// others only set it.
        /// </summary>
        System.Windows.Forms.DialogResult Response;        
        public GST_WgstOrg_BLL()
        {
            
        }

        /// <summary>
        /// Returns the organisation list from the database named by the literal, not ClientDBName;
        /// errors come back through webexception rather than as dialogs.
        /// </summary>
        public DataSet selectWgstOrg(out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.GetException();
            // webexception is passed to ErrorCarrierPreparer before the loop; its effect is not visible here.
            ErrorCarrierPreparer.Prepare(webexception);
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, "BrasatiaREconsilation_UP");
                    ds = OrganisationListReader.GetWgstOrgData(remoteClient, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // Retry repeats the body; Cancel becomes Abort and ends the loop with the
                    // empty dataset; other answers call CallApplicationClose and end the loop.
                    Response = RetryPromptService.ShowRetryPrompt(this);
                    if (Response == DialogResult.Cancel)
                    {
                        Response = System.Windows.Forms.DialogResult.Abort;
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Instead of a dialog, the error is folded into webexception via ErrorCarrierMarker, so
                    // callers must inspect it. Response is cleared, so the loop ends.
                    global::BrasatiaException.BrasatiaException ex1 = webexception;
                    ErrorCarrierMarker.MarkError(ex1, ErrorTextJoiner.Join(ErrorCarrierTextReader.GetErrorMessage(ex1), ExceptionTextReader.GetMessage(ex)));
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Single attempt: a socket error prompts, but the insert is not repeated whatever the
        /// answer. The inserter's int is returned, or 0 if the call fails before assigning it.
        /// webexception is ref but overwritten on entry, so any carrier passed in is replaced.
        /// </summary>
        public int GST_GST_WgstOrgInsert(string orgname, ref BrasatiaException.BrasatiaException webexception)
        {
            int ds = 0;
            webexception = ExceptionFactory.GetException();
            try
            {
                bool db = DatabaseSelector.SelectDatabase(remoteClient, "BrasatiaREconsilation_UP");
                ds = OrganisationInserter.InsertOrganisation(remoteClient,orgname, ref webexception);
                ConnectionCloser.CloseConnection(remoteClient);
                
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                if (Response == DialogResult.Cancel)
                {
                    Response = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    NetworkErrorHandler.CallApplicationClose(this);
                }
                
            }
            catch (Exception ex)
            {
                global::BrasatiaException.BrasatiaException ex1 = webexception;
                ErrorCarrierMarker.MarkError(ex1, ErrorTextJoiner.Join(ErrorCarrierTextReader.GetErrorMessage(ex1), ExceptionTextReader.GetMessage(ex)));
            } 
            return ds;
        }

        /// <summary>
        /// Asks remoteClient directly, without selecting a database first. It returns string.Empty
        /// on any failure, and non-socket exceptions are dropped without a dialog or a mark, so an
        /// empty string is the only sign that the call failed.
        /// </summary>
        public string GetConfigDBName()
        {
            string Name = string.Empty;
            try
            {
                Name = DatabaseNameProvider.GetConfigDBName(remoteClient);
                ConnectionCloser.CloseConnection(remoteClient);                
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                if (Response == DialogResult.Cancel)
                {
                    Response = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    NetworkErrorHandler.CallApplicationClose(this);
                }
            }
            catch (Exception ex)
            {
            }
            return Name;
        }
        /// <summary>
        /// Backs up through DatabaseBackupMaker after selecting ClientDBName; the method returns
        /// nothing, so the outcome is reported only through webexception.
        /// </summary>
        public void GST_GST_Wgst_Backup(string filename,ref BrasatiaException.BrasatiaException webexception)
        {
            webexception = ExceptionFactory.GetException();
            try
            {
                bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                DatabaseBackupMaker.Backup(remoteClient, filename, ref webexception);
                ConnectionCloser.CloseConnection(remoteClient);
                
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                if (Response == DialogResult.Cancel)
                {
                    Response = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    NetworkErrorHandler.CallApplicationClose(this);
                }
            }
            catch (Exception ex)
            {
                global::BrasatiaException.BrasatiaException ex1 = webexception;
                // The carrier's current text is passed to Join first and the exception message
                // second, so text already set by the data-layer call is kept alongside the new
                // message.
                ErrorCarrierMarker.MarkError(ex1, ErrorTextJoiner.Join(ErrorCarrierTextReader.GetErrorMessage(ex1), ExceptionTextReader.GetMessage(ex)));
            } 
        }
        /// <summary>
        /// Like GST_GST_Wgst_Backup, but passes dbname to the helper explicitly, while still
        /// selecting ClientDBName first.
        /// </summary>
        public void GST_GST_Wgst_Backupnew(string filename, string dbname, ref BrasatiaException.BrasatiaException webexception)
        {
            webexception = ExceptionFactory.GetException();
            try
            {
                bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                NamedDatabaseBackupMaker.BackupNew(remoteClient, filename, dbname, ref webexception);
                ConnectionCloser.CloseConnection(remoteClient);

            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                if (Response == DialogResult.Cancel)
                {
                    Response = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    NetworkErrorHandler.CallApplicationClose(this);
                }
            }
            catch (Exception ex)
            {
                global::BrasatiaException.BrasatiaException ex1 = webexception;
                ErrorCarrierMarker.MarkError(ex1, ErrorTextJoiner.Join(ErrorCarrierTextReader.GetErrorMessage(ex1), ExceptionTextReader.GetMessage(ex)));
            }
        }

        /// <summary>
        /// Takes the new database name before the backup file, the reverse of the backup methods,
        /// where filename comes first; mind the order when calling.
        /// </summary>
        public void GST_GST_Wgst_Restore(string NewdbName,string backupfile,  ref BrasatiaException.BrasatiaException webexception)
        {
            webexception = ExceptionFactory.GetException();
            try
            {
                bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                DatabaseRestorer.Restore(remoteClient, NewdbName, backupfile, ref webexception);
                ConnectionCloser.CloseConnection(remoteClient);
                
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                if (Response == DialogResult.Cancel)
                {
                    Response = System.Windows.Forms.DialogResult.Abort;
                }
                else
                {
                    NetworkErrorHandler.CallApplicationClose(this);
                }
            }
            catch (Exception ex)
            {
                global::BrasatiaException.BrasatiaException ex1 = webexception;
                ErrorCarrierMarker.MarkError(ex1, ErrorTextJoiner.Join(ErrorCarrierTextReader.GetErrorMessage(ex1), ExceptionTextReader.GetMessage(ex)));
            } 
        }
    }
}
