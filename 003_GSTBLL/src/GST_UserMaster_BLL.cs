/*
 * Assembles nested user-master records and sends them to the client database, and reads login,
 * log, user and assignment data back as DataSets. The Add methods build a tree from the innermost
 * level outward: a form assignment goes into a GSTIN assignment, that goes into the user master,
 * the user master goes into Ent_Child1, and Ent_Child1 goes into Ent_ListChild, which Insert or
 * InsertUserMaster serialize as a whole. Each read or write method first selects ClientDBName on
 * remoteClient, then calls one data-access helper, then closes the connection. A socket error
 * raises a retry prompt; its answer is kept in the shared Response field and decides whether the
 * loop runs again. Other errors are shown in a dialog, and the method's starting value is
 * returned.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using BrasatiaException;
using GSTDALC;
using System.Windows.Forms;
using System.Data;
using Services;

namespace GSTBLL
{
    public partial class GST_UserMaster_BLL :bll_UtilFunction
    {
        #region Variables
        BrasatiaException.BrasatiaException webex;
        /// <summary>
        /// Answer from the last retry prompt, kept between calls, so every retry loop in this
        /// instance reads and writes the same value; only DialogResult.Retry makes a loop repeat.
        /// </summary>
        System.Windows.Forms.DialogResult Response;
        /// <summary>
        /// Records queued for saving; Insert and InsertUserMaster serialize the whole list as it
        /// stands when they are called.
        /// </summary>
        List<EntityPChild> Ent_ListChild = new List<EntityPChild>();
        /// <summary>
        /// Record being assembled: AddGST_UserMasterMaster puts the user master into it, and
        /// AddUserMasterRecord moves it into Ent_ListChild and starts a new one.
        /// </summary>
        EntityPChild Ent_Child1 = new EntityPChild();
        /// <summary>
        /// Public so a form can fill the user master before AddGST_UserMasterMaster; after each add
        /// the field points to a new object, so children added later attach to that new object.
        /// </summary>
        public GST_UserMaster DataGST_UserMaster;
        /// <summary>
        /// GSTIN assignment being built; it receives form assignments and is then added to
        /// DataGST_UserMaster.Child.
        /// </summary>
        public GST_AssignGSTIN_ToUser DataEnt_AssignGSTIN_ToUser;
        /// <summary>
        /// Form assignment filled by the caller, the innermost level of the record tree.
        /// </summary>
        public GST_AssignForm_ToUser DataEnt_AssignForm_ToUser;
        #endregion
        /// <summary>
        /// Creates all three public entities so a caller can set their fields right after
        /// construction.
        /// </summary>
        public GST_UserMaster_BLL()
        {
            DataGST_UserMaster = new GST_UserMaster();
            DataEnt_AssignGSTIN_ToUser = new GST_AssignGSTIN_ToUser();
            DataEnt_AssignForm_ToUser = new GST_AssignForm_ToUser();
        }

        #region Methods
        /// <summary>
        /// Selects ClientDBName on remoteClient with no call after it and no loop, so a socket
        /// error prompts once and nothing is retried, whatever the answer.
        /// </summary>
        public void Setdbname()
        {
            try
            {
                DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);               
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                Response = RetryPromptService.ShowRetryPrompt(this);
                // Cancel is stored as Abort; any other answer, Retry included, calls
                // NetworkErrorHandler.CallApplicationClose.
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
                // Other failures are only shown; the dialog result Res is not used.
                DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaGST");
            }        
        }
        /// <summary>
        /// Hands the filled user master to Ent_Child1, then points DataGST_UserMaster at a fresh
        /// object; call this after AddDataToUserMaster_AssignGSTIN, since GSTIN assignments added
        /// afterwards land on the fresh object.
        /// </summary>
        public void AddGST_UserMasterMaster()
        {
            EntityMapper.AddObjToParent(Ent_Child1, DataGST_UserMaster);
            DataGST_UserMaster = UserMasterFactory.Create();
        }
        /// <summary>
        /// Appends Ent_Child1 to the list and replaces it with a newly created child, so call it
        /// once per finished record after AddGST_UserMasterMaster; a second call in a row queues
        /// that newly created child.
        /// </summary>
        public void AddUserMasterRecord()
        {
            ListAppender.Add(Ent_ListChild, Ent_Child1);
            Ent_Child1 = EmptyEntityRowFactory.CreateChild();
        }
        /// <summary>
        /// Sends the serialized list in one call and returns the inserter's flag, which stays false
        /// if an error ends the loop first; details from the data layer come back through
        /// webexception, which is created fresh before the loop.
        /// </summary>
        public bool InsertUserMaster(out BrasatiaException.BrasatiaException webexception)
        {
            bool Flag = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serializing inside the try means a serialization error goes to the general
                    // catch and ends the loop like any other non-socket error.
                    byte[] data = EntityListSerializer.Serialize(Ent_ListChild);
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    Flag = UserMasterInserter.InsertUserMaster(remoteClient, data, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // A Cancel answer becomes Abort, so the while test fails and Flag stays false;
                    // any other answer first calls CallApplicationClose, then continue re-tests
                    // Response, so only Retry runs the body again.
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
                    // Other exceptions are shown in a dialog and not rethrown; Response is then
                    // cleared, so the loop ends even if an earlier socket error in this instance
                    // left it at Retry.
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return Flag;
        }
        /// <summary>
        /// Returns the empty dataset if the call fails before a result is assigned.
        /// </summary>
        public DataSet GetLoginDataData(String username, out BrasatiaException.BrasatiaException webexception)
        {
            // Replaced only when LoginMasterReader returns; a socket error answered with Cancel,
            // or any other exception, leaves this value as the result.
            DataSet ds = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    // The username is passed as given, whereas IsExistUserName trims its name
                    // first.
                    ds = LoginMasterReader.GetLoginMasterData(remoteClient, username, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// FromDate and ToDate are ints passed unchanged to LogDataReader; this method checks
        /// neither their values nor their order.
        /// </summary>
        public DataSet GetLogData(int FromDate, int ToDate, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    ds = LogDataReader.GetLogData(remoteClient,FromDate,ToDate, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;


        }
        /// <summary>
        /// The user name goes through TextTrimmer before the check; UserId and DomainName go along so
        /// the check can scope to them.
        /// </summary>
        public bool IsExistUserName(string UserName, Int64 UserId, String DomainName, out BrasatiaException.BrasatiaException webexception)
        {
            bool Flag = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    Flag = UserNameChecker.IsExistUserName(remoteClient, TextTrimmer.Trim(UserName), UserId, DomainName, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return Flag;

        }

        /// <summary>
        /// Puts the filled form assignment into the current GSTIN assignment's Child and starts a
        /// new one; add every form before AddDataToUserMaster_AssignGSTIN, because that replaces
        /// the GSTIN assignment and later forms would attach to the new one.
        /// </summary>
        public void AddDataToAssignGSTIN_AssignForm()
        {
            ChildEntityAdder.AddObjToChild(DataEnt_AssignGSTIN_ToUser.Child, DataEnt_AssignForm_ToUser);
            DataEnt_AssignForm_ToUser = FormAssignmentFactory.Create();
        }
        /// <summary>
        /// Moves the GSTIN assignment, with its forms, into the user master's Child and starts a
        /// new one, so the next GSTIN begins with no forms.
        /// </summary>
        public void AddDataToUserMaster_AssignGSTIN()
        {
            ChildEntityAdder.AddObjToChild(DataGST_UserMaster.Child, DataEnt_AssignGSTIN_ToUser);
            DataEnt_AssignGSTIN_ToUser = GstinAssignmentFactory.Create();      
        }
        /// <summary>
        /// Same retry flow as InsertUserMaster over the same serialized list, but it writes through
        /// UserMasterSaver.Insert.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool Flag = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    byte[] data = EntityListSerializer.Serialize(Ent_ListChild);
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);

                    Flag = UserMasterSaver.Insert(remoteClient, data, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);

                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return Flag;            
        }


        public DataSet GetAssignedDataByUserId(long UserId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as null rather than an empty dataset, so after a failure this method returns
            // null and callers must check for it.
            DataSet ds = null;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    // UserId 0 selects the reader that takes no id. For example, 0 calls
                    // AssignedDataReader.GetAssignedData, while 42 calls
                    // UserAssignedDataReader.GetAssignedData with 42.
                    if (UserId == 0)
                    {
                        ds = AssignedDataReader.GetAssignedData(remoteClient,  ref webexception);
                    }
                    else
                    {
                        ds = UserAssignedDataReader.GetAssignedData(remoteClient, UserId, ref webexception);
                    }
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }


        /// <summary>
        /// Id and Action are strings passed unchanged to UserEnabler; the result is its flag, or
        /// false if an error ends the loop.
        /// </summary>
        public bool UpdateDisableEnableUser(string Id, string Action, out BrasatiaException.BrasatiaException webexception)
        {
            bool Flag = false;
            do
            {
                // Created inside the loop, so each retry starts with a fresh error carrier and the
                // caller sees only the last attempt's carrier.
                webexception = ExceptionFactory.GetException();
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    Flag = UserEnabler.UpdateDisableEnableUser(remoteClient, Id, Action, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return Flag;
        }

        /// <summary>
        /// Reads one user's data by Id; a failure leaves the dataset from EmptyDataSetFactory as
        /// the result.
        /// </summary>
        public DataSet GetUserData( long Id,out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = EmptyDataSetFactory.CreateDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool db = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    ds = UserDataReader.GetUserData(remoteClient, Id, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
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
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult Res = ExceptionDialog.ShowException(this, ex, "BrasatiaREconsiliation");
                    Response = System.Windows.Forms.DialogResult.None;
                }
            } while (Response == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        #endregion
    }
}
