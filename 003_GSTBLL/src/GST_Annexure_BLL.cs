/*
 * Stages annexure entities for upload and forwards annexure, return-data and JSON queries for an
 * assessee, premise and year to GST_Annexure_DAL through remoteClient. A caller fills a Data_*
 * field, calls its Add method to hand it to the pending child entity, then calls AddTolist to
 * append that child to LstAnnexure. Insert_Data and Insert_File serialize that list and send it.
 * Each remote method switches to the client database, makes one DAL call, calls
 * Finalize_CurrentStatus and breaks out of its retry loop. A SocketException lets the user retry
 * the whole attempt through Intimate_Server, and any other exception shows a message and ends the
 * loop.
 */
using System;
using System.Collections.Generic;
using BrasatiaException;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System.Data;

namespace GSTBLL
{
    public partial class GST_Annexure_BLL : bll_UtilFunction
    {

        /// <summary>
        /// Every method below that declares an out parameter named webexception hides this field
        /// with that parameter. Assignments to webexception inside those methods go to the caller's
        /// variable, not to this field.
        /// </summary>
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Holds the answer from the last Intimate_Server prompt, or None after a non-socket error,
        /// and is shared by all methods of the instance. Each catch block writes it before the
        /// do-while condition reads it, and a successful attempt leaves through break without
        /// reading it. A value left over from an earlier call therefore never causes a retry on its
        /// own.
        /// </summary>
        DialogResult Result;

        /// <summary>
        /// Holds the child entities queued for upload. AddTolist and AddOtherReversal append to it
        /// through Utility.AddToListIfValid, and Insert_Data, Insert_File and GetFile pass it to
        /// Serialize. Insert_Data itself does not clear it.
        /// </summary>
        public List<EntityPChild> LstAnnexure = new List<EntityPChild>();
        /// <summary>
        /// The pending child that the Add methods hand their Data_* object to through SetValues.
        /// Get_ChildDetails replaces it only in AddTolist and AddOtherReversal, after it has been
        /// offered to LstAnnexure. Several Add calls in a row therefore all reach this same object.
        /// </summary>
        EntityPChild _objEntityChild = new EntityPChild();
        /// <summary>
        /// Callers fill these staging objects, and the Add methods hand them to the pending child.
        /// After handing one on, an Add method assigns a staged field the object returned by a DAL
        /// Get_..._Details call.
        /// </summary>
        public GST_Annexure Data_Annexure = new GST_Annexure();
        public GST_AnnexureComment Data_AnnexureComment = new GST_AnnexureComment();
        public GST_AnnexureFile Data_AnnexureFile = new GST_AnnexureFile();
        public GST_AnnexureAuto Data_GST_AnnexureAuto = new GST_AnnexureAuto();
        public GST_AnnexureMonthly Data_GST_AnnexureMonthly = new GST_AnnexureMonthly();
        public GST_9OtherReversals Data_GST_9OtherReversals = new GST_9OtherReversals();
        
        /// <summary>
        /// Hands Data_Annexure to the pending child, then replaces Data_Annexure with the result of
        /// Get_Annexure_Details. It does not touch LstAnnexure; call AddTolist afterwards to queue
        /// the child.
        /// </summary>
        public void AddAnnexure()
        {
            // SetValues must run before the field is replaced on the next line. In the other order
            // the child would receive the object returned by the DAL instead of the values the
            // caller set.
            _objEntityChild.SetValues(Data_Annexure);
            // This DAL call takes no remoteClient, has no Switch_ClientDB before it and has no
            // retry loop. Any exception it throws reaches the caller of this method directly.
            Data_Annexure = new GST_Annexure_DAL().Get_Annexure_Details();
        }

        /// <summary>
        /// Passes Data_AnnexureComment to the pending child's SetValues before the DAL call below.
        /// Like the other Add methods, it leaves queuing to AddTolist.
        /// </summary>
        public void AddAnnexureComment()
        {
            _objEntityChild.SetValues(Data_AnnexureComment);
            Data_Annexure = new GST_Annexure_DAL().Get_Annexure_Details();
        }

        /// <summary>
        /// Hands Data_AnnexureFile to the pending child, then replaces that field with the object
        /// from Get_AnnexureFile_Details. Insert_File sends LstAnnexure, so AddTolist must run
        /// before it for this entry to be included.
        /// </summary>
        public void AddAnnexureFile()
        {
            _objEntityChild.SetValues(Data_AnnexureFile);
            Data_AnnexureFile = new GST_Annexure_DAL().Get_AnnexureFile_Details();
        }

        /// <summary>
        /// Same two steps for Data_GST_AnnexureAuto: hand it to the pending child first, then
        /// replace it with the object from Get_AnnexureAuto_Details.
        /// </summary>
        public void AddAnnexureAuto()
        {
            _objEntityChild.SetValues(Data_GST_AnnexureAuto);
            Data_GST_AnnexureAuto = new GST_Annexure_DAL().Get_AnnexureAuto_Details();
        }

        /// <summary>
        /// Same two steps for Data_GST_AnnexureMonthly, with Get_AnnexureMonthly_Details supplying
        /// the replacement object.
        /// </summary>
        public void AddAnnexureMonthly()
        {
            _objEntityChild.SetValues(Data_GST_AnnexureMonthly);
            Data_GST_AnnexureMonthly = new GST_Annexure_DAL().Get_AnnexureMonthly_Details();
        }

        /// <summary>
        /// Combines the Add step and the AddTolist step for Data_GST_9OtherReversals. It hands the
        /// field to the pending child, offers the child to LstAnnexure, then replaces both the
        /// staged field and the pending child. A following AddTolist would offer the new child from
        /// Get_ChildDetails, not this reversal.
        /// </summary>
        public void AddOtherReversal()
        {
            _objEntityChild.SetValues(Data_GST_9OtherReversals);
            // The child is offered to the list before it is replaced on the last line of this
            // method. AddToListIfValid decides whether it is actually appended.
            Utility.AddToListIfValid(LstAnnexure, _objEntityChild);
            Data_GST_9OtherReversals = new GST_Annexure_DAL().Get_OtherReversals_Details();
            // Starts a new pending child, so later Add calls reach a different object from the one
            // just offered to the list.
            _objEntityChild = new GST_ChildDetailsptions().Get_ChildDetails();
        }

        /// <summary>
        /// Offers the pending child to LstAnnexure, then starts a new one. Call it once per entry,
        /// after the Add method or methods for that entry. If AddToListIfValid rejects the child,
        /// the next line replaces it anyway, so that entry is not queued.
        /// </summary>
        public void AddTolist()
        {
            Utility.AddToListIfValid(LstAnnexure, _objEntityChild);
            // This runs whether or not the child was appended, so a rejected child's values cannot
            // be reused through _objEntityChild.
            _objEntityChild = new GST_ChildDetailsptions().Get_ChildDetails();
        }

        /// <summary>
        /// Sends every queued child in LstAnnexure to the server in one Update_Data call and
        /// returns that call's result. It returns false when each attempt ended in an exception
        /// before Update_Data returned.
        /// </summary>
        public bool Insert_Data(out BrasatiaException.BrasatiaException webexception)
        {
            bool isSuccess = false;
            // Gives the out parameter a value before the loop, because C# requires it on every
            // path, including paths that end in a catch. A completed Update_Data call then sets it
            // through its own out argument.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialization happens inside the try, so it is repeated on each Retry. An
                    // exception it throws, unless it is a SocketException, goes to the generic
                    // catch below and does not bring up the Retry prompt.
                    byte[] responseBytes = Serialize(LstAnnexure);
                    // Selects ClientDBName on remoteClient before the DAL call on every attempt. A
                    // retry after a dropped connection therefore switches databases again before
                    // sending.
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    isSuccess = new GSTDALC.GST_Annexure_DAL().Update_Data(remoteClient, responseBytes, out webexception);
                    // Runs only when Update_Data returned without throwing; an attempt that fails
                    // earlier skips it.
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient); ;
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    // A socket failure prompts the user. A Retry answer leaves Result as Retry, so
                    // the do-while starts a new attempt from serialization. Trace: attempt 1
                    // throws, the user picks Retry, and attempt 2 succeeds and breaks. Update_Data
                    // is reached twice, and Finalize_CurrentStatus runs once.
                    Result = Utility.Intimate_Server(this);
                    // Any other answer calls Utility.CloseApp. If control comes back, Result holds
                    // that answer, which is not Retry, so the loop stops and the method returns
                    // isSuccess unchanged.
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    // Other exceptions are shown with this method's own message key. Result is
                    // cleared here, so the loop ends after the message.
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.eBrasatia());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            // Holds the last value Update_Data returned. If Update_Data returns true and
            // Finalize_CurrentStatus then throws, the method still returns true unless a retried
            // attempt assigns a new value.
            return isSuccess;
        }

        /// <summary>
        /// This overload takes TableId and FormType and fetches data through Get_CurrentYearData.
        /// When no attempt completes, it returns the empty DataSet created before the loop, so
        /// callers get a DataSet with no tables rather than null.
        /// </summary>
        public DataSet GetCurrentYearData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 TableId, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is the fallback result. Only a DAL call that returns replaces it.
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    // The DAL fills webexception through its out argument. A caller should check
                    // webexception as well as the tables, because a DataSet can come back even
                    // when the DAL reported a problem there.
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_CurrentYearData(remoteClient, AssesseeId, PremiseId, Fyear, TableId, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4bll());
                    // Trace: attempt 1 throws a SocketException and the user picks Retry, then
                    // attempt 2 throws another kind of exception. Result goes from Retry to None,
                    // so the loop stops with DsReturn still the empty DataSet.
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// This overload has no TableId or FormType and calls a different DAL method,
        /// Get_GSTR1CurrentYearNextYearData. The argument count decides which query runs.
        /// </summary>
        public DataSet GetCurrentYearData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    // Both GetCurrentYearData overloads report failures under the same message
                    // key, ea4bll.
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR1CurrentYearNextYearData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4bll());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Uploads a file together with the queued children. It serializes LstAnnexure and passes
        /// it, FileContent and FileName to Annexure_UpdateFile. It returns that call's result, or
        /// false when each attempt ended in an exception.
        /// </summary>
        public bool Insert_File(byte[] FileContent, String FileName, out BrasatiaException.BrasatiaException webexception)
        {
            bool isSuccess = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Like Insert_Data, it serializes inside the try, so every Retry sends the
                    // list as it stands at that moment.
                    byte[] responseBytes = Serialize(LstAnnexure);
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    // FileContent and FileName go to the DAL exactly as the caller supplied them;
                    // this method does not inspect them.
                    isSuccess = new GSTDALC.GST_Annexure_DAL().Annexure_UpdateFile(remoteClient, responseBytes, FileContent, FileName, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient); ;
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea5GST512());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return isSuccess;
        }

        /// <summary>
        /// Reads a stored file's bytes into FileContent and returns the DAL's success flag. It has
        /// no webexception out parameter, so failure shows only as a false return and the message
        /// from the generic catch.
        /// </summary>
        public bool GetFile(String FileName,ref byte[] FileContent)
        {
            bool isSuccess = false;
            do
            {
                try
                {
                    byte[] responseBytes = Serialize(LstAnnexure);
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    
                    // FileContent is passed by ref, so the DAL can replace the caller's array. If
                    // the call throws, the caller's array keeps whatever value it held at that
                    // moment.
                    isSuccess = new GSTDALC.GST_Annexure_DAL().Get_FileContent(remoteClient, FileName, ref FileContent);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient); ;
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea5GST520());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return isSuccess;
        }

        /// <summary>
        /// Fetches every table for the assessee, premise, year and form type through
        /// Get_AllTableData, with the same retry loop and empty-DataSet fallback as the other
        /// queries.
        /// </summary>
        public DataSet GetAllTableData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_AllTableData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    // Failures here use the ea4GST45 key, the same key as GetAllTableDataBytes and
                    // GetAllTableData_AnnualReport.
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST45());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Takes the same arguments as GetAllTableData but calls Get_AllTableDataBytes. The caller
        /// picks between the two by name only, because their signatures are identical.
        /// </summary>
        public DataSet GetAllTableDataBytes(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_AllTableDataBytes(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST45());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches annexure rows through Get_AnnexureData for the given assessee, premise, year and
        /// form type, and returns an empty DataSet when no attempt completes.
        /// </summary>
        public DataSet GetAnnexureData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_AnnexureData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST51());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches expense-wise report data through Get_ExpenseWiseReportData. Its arguments and
        /// failure handling match GetAnnexureData, and its errors use the ea4GST59 key.
        /// </summary>
        public DataSet GetExpenseWiseReportData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_ExpenseWiseReportData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST59());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// The only method here that also takes a ReturnType. It passes ReturnType to
        /// Get_ratewisedataData together with the form type.
        /// </summary>
        public DataSet GetratewisedataData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_ratewisedataData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, objReturnType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST477());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Passes cellindexes unchanged to Get_AllTableData_AnnualReport; this method neither
        /// parses nor checks the string.
        /// </summary>
        public DataSet GetAllTableData_AnnualReport(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, string cellindexes, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_AllTableData_AnnualReport(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, cellindexes, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST45());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches pending JSON data through Get_PendingJson. The Get_PendingJson* methods that
        /// follow share this signature and differ only in the DAL method called and the message
        /// key.
        /// </summary>
        public DataSet GetPendingJson(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST468());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJsonNew with the same four values and reports errors under ea4GST469.
        /// </summary>
        public DataSet GetPendingJsonNew(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJsonNew(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST469());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson_1 and reports errors under ea4GST470.
        /// </summary>
        public DataSet GetPendingJson_1(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson_1(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST470());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson1; errors use ea4GST52.
        /// </summary>
        public DataSet GetPendingJson1(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson1(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST52());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson1New; errors use ea4GST53.
        /// </summary>
        public DataSet GetPendingJson1New(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson1New(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST53());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson1_1; errors use ea4GST530.
        /// </summary>
        public DataSet GetPendingJson1_1(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson1_1(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST530());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson2; errors use ea4GST487.
        /// </summary>
        public DataSet GetPendingJson2(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson2(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST487());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson2New; errors use ea4GST54.
        /// </summary>
        public DataSet GetPendingJson2New(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson2New(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST54());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls the DAL method Get_PendingJson2_1 and reports errors under ea4GST55.
        /// </summary>
        public DataSet GetPendingJson2_2(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson2_1(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST55());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson3; errors use ea4GST56.
        /// </summary>
        public DataSet GetPendingJson3(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson3(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST56());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson3New; errors use ea4GST57.
        /// </summary>
        public DataSet GetPendingJson3New(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson3New(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST57());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_PendingJson4; errors use ea4GST58.
        /// </summary>
        public DataSet GetPendingJson4(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_PendingJson4(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST58());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR9Json for the given assessee, premise, year and form type.
        /// It returns an empty DataSet if each attempt ends in an exception.
        /// </summary>
        public DataSet GetGSTR9Json(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR9Json(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST459());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_GSTR9JsonNew with the same arguments as GetGSTR9Json and reports errors under
        /// ea4GST460.
        /// </summary>
        public DataSet GetGSTR9JsonNew(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR9JsonNew(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST460());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }


        /// <summary>
        /// Takes no FormType and fetches data through Get_GSTR9OtherReversals.
        /// </summary>
        public DataSet GetGSTR9OtherReversals(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // As in every remote method, Switch_ClientDB runs before the DAL call on each
                    // attempt, not once per method.
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR9OtherReversals(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST461());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }
        
        /// <summary>
        /// Fetches data through Get_AnnexureAutoData for the given assessee, premise, year and form
        /// type.
        /// </summary>
        public DataSet GetAnnexureAutoData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_AnnexureAutoData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST462());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through the DAL's Get_CompositionData; errors use ea4GST63.
        /// </summary>
        public DataSet GetDataForComposition(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_CompositionData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST63());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Calls Get_ConvertJson and returns its bool result instead of a DataSet. It returns false
        /// when each attempt ended in an exception.
        /// </summary>
        public bool ConvertJsonToBase64(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            bool isSuccess = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    isSuccess = new GSTDALC.GST_Annexure_DAL().Get_ConvertJson(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST64());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            // A true result from Get_ConvertJson stays even if Finalize_CurrentStatus throws
            // afterwards, unless a retried attempt assigns a new value.
            return isSuccess;
        }

        /// <summary>
        /// Takes the three ids only and fetches data through Get_GSTR1B2BDataCurrYear.
        /// </summary>
        public DataSet GetGSTR1B2BDataCurrYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR1B2BDataCurrYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST496());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR1B2BDataNextYear. Fyear is passed unchanged, so any shift
        /// to the following year happens in the DAL.
        /// </summary>
        public DataSet GetGSTR1B2BDataNextYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR1B2BDataNextYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST497());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR1CDNRData for the three ids; errors use ea4GST507.
        /// </summary>
        public DataSet GetGSTR1CDNRData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR1CDNRData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GST507());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR1SummaryData; errors use ea4GSTR50.
        /// </summary>
        public DataSet GetGSTR1SummaryData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR1SummaryData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GSTR50());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR2ADataCurrYear with the three ids and reports errors under
        /// ea4ea59.
        /// </summary>
        public DataSet GetGSTR2ADataCurrYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR2ADataCurrYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4ea59());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR2ADataNextYear; Fyear is passed unchanged, as in
        /// GetGSTR1B2BDataNextYear.
        /// </summary>
        public DataSet GetGSTR2ADataNextYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR2ADataNextYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4ea60());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// The only method here that takes an AuditorId. It passes AuditorId after the form type to
        /// Get_DataFor9CJson.
        /// </summary>
        public DataSet GetDataFor9CJson(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType,Int64 AuditorId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_DataFor9CJson(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, AuditorId, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    // Failures here use the ea5GST1A key, and GetDataFor9CUploadJson uses
                    // ea5GST1B.
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea5GST1A());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }
        /// <summary>
        /// Fetches data through Get_DataFor9CUploadJson. It takes the same arguments as
        /// GetDataFor9CJson except AuditorId.
        /// </summary>
        public DataSet GetDataFor9CUploadJson(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_DataFor9CUploadJson(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea5GST1B());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR9CData for the given assessee, premise, year and form type;
        /// errors use ea4GHSG1.
        /// </summary>
        public DataSet GetGSTR9CData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, FormType objFormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR9CData(remoteClient, AssesseeId, PremiseId, Fyear, objFormType, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4GHSG1());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR98ADataCurrYear with the three ids. Its failures show the
        /// same ea4ea59 key as GetGSTR2ADataCurrYear.
        /// </summary>
        public DataSet GetGSTR98ADataCurrYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR98ADataCurrYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception); ;
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4ea59());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            return DsReturn;
        }

        /// <summary>
        /// Fetches data through Get_GSTR98ADataNextYear. Its failures show the ea4ea60 key, like
        /// GetGSTR2ADataNextYear.
        /// </summary>
        public DataSet GetGSTR98ADataNextYear(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DsReturn = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isSwitched = Switch_ClientDB(remoteClient, ClientDBName);
                    DsReturn = new GSTDALC.GST_Annexure_DAL().Get_GSTR98ADataNextYear(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    new Common_BLL_GST().Finalize_CurrentStatus(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    Result = Utility.Intimate_Server(this);
                    if (Result == DialogResult.Retry)
                        Result = DialogResult.Retry;
                    else
                        Utility.CloseApp(this);
                }
                catch (Exception Ex)
                {
                    DialogResult res = bll_UtilFunction.Show_ErrorMessage(this, Ex, ConfigurationManager.ea4ea60());
                    Result = DialogResult.None;
                }
            } while (Result == DialogResult.Retry);

            // Like every DataSet method here, it returns either the DAL's DataSet or the empty one
            // created at entry, never null from this method's own code.
            return DsReturn;
        }
    }
}
