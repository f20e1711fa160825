/*
 * Provides the business-layer calls behind the GST report screens: reading GSTR1, GSTR6,
 * reconciliation and ANX1/ANX2 data into DataSets, and writing filing flags or upload data back.
 * Every method has the same shape: check the client connection, make one call on
 * _DALC_Print_GSTReport through remoteClient, close the connection and leave the loop. A socket
 * exception asks the user through _Webtelerr, and only a Retry answer repeats the attempt; that
 * answer lives in the shared _Diagrsult field. Other exceptions go to _ExceptionHandling with a
 * tag string and end the loop. Callers learn of failure through the out webexception, the initial
 * DataSet or a false return.
 */
namespace GSTBLL
{
    using System;
    using GSTEntity;
    using GSTDALC;
    using System.Data;
    using BrasatiaException;
    using System.Windows.Forms;
    using System.IO;
    using System.Runtime.Remoting.Messaging;
    using GSTUtility;
    using Services;

    public partial class Print_GSTReport_BLL : bll_UtilFunction
    {
        #region Data Members
        BrasatiaException _VatBrasatiaException;
        /// <summary>
        /// The user's answer to the last socket error dialog; any other error clears it. Every
        /// retry loop reads it. As an instance field it is shared by all methods on the same
        /// object and keeps its value between calls.
        /// </summary>
        DialogResult _Diagrsult;
        #endregion

        #region Constructors

        /// <summary>
        /// Each instance is registered through _clsLogApp.Create before any method runs. Nothing
        /// else is prepared here, so USProcName stays null until a caller sets it.
        /// </summary>
        public Print_GSTReport_BLL()
		{
            _clsLogApp.Create(this, "");
		}
        #endregion

        #region Properties
        private string _USProcName;
        /// <summary>
        /// Tag used when reporting non-network errors from GetDataSet_ByUSPName,
        /// GetDataSet_ByUSPNameQutertly and both UpdatePartyInfoGSTR1 methods. The other methods
        /// pass fixed strings instead. Set it before calling those four, or the report receives
        /// null.
        /// </summary>
        public string USProcName
        {
            get { return _USProcName; }
            set { _USProcName = value; }
        }

        #endregion

        #region Function declarations



        /// <summary>
        /// Runs the stored procedure named by ProcName for one year, month, state, assessee and
        /// premise, and returns what the data layer gives back. When the loop ends on an error, the
        /// DataSet made on the first line is returned instead.
        /// </summary>
        public DataSet GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException webexception)
        {
            // Created before the loop so that a run which never completes an attempt still has
            // this object to return.
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            // Cleared once per call. A retry does not clear it again, so after several passes it
            // holds whatever the data layer last assigned.
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                //Check connection is open.. 
                try
                {
                    // Runs at the start of every pass, each retry included, so a repeated attempt
                    // checks the connection again instead of relying on the state the failed pass
                    // left.
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    // to get the specific record
                    ReturnDS = _DALC_Print_GSTReport.GetDataSet_ByUSPName(remoteClient, Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, out webexception);
                    // Runs only when the fetch returns normally. If the fetch throws, control
                    // jumps to a catch block and this close is skipped for that attempt.
                    _DALCUtilFun.CloseConnection(remoteClient);
                    // Leaves the loop at once, so after a success _Diagrsult is not read and keeps
                    // whatever value an earlier pass gave it.
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // The dialog's answer decides the loop. Retry keeps it going. Cancel is turned
                    // into No below. Any other answer ends the loop after
                    // NetworkErrorHandler.Handle runs.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        // Mapping Cancel to No ends the loop without calling
                        // NetworkErrorHandler.Handle.
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        // Also runs on a Retry answer, so the handler is called before each
                        // repeated attempt.
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // Non-network errors are reported under USProcName and clear _Diagrsult, so
                    // the loop ends.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, USProcName);
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // Example: a socket error answered Retry, followed by a successful second pass,
            // returns the second pass's DataSet. A first error answered Cancel returns the DataSet
            // created at the top.
            return ReturnDS;


        }




        #region "GSTR1"

        /// <summary>
        /// Same flow as GetDataSet_ByUSPName, with a second month, args_month1, passed right after
        /// Month to the data layer. Both months are forwarded as given, with no range check here.
        /// </summary>
        public DataSet GetDataSet_ByUSPNameQutertly(int Fyear, int Month,int args_month1, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                //Check connection is open.. 
                try
                {
                    // Re-checked on every pass, as in the single-month reader.
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    // to get the specific record
                    ReturnDS = _DALC_Print_GSTReport.GetDataSet_ByUSPNameQutertly(remoteClient, Fyear, Month, args_month1, ProcName, StateCode, AssesseeId, PremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // A non-network failure is reported under USProcName. Setting None below makes
                    // the while test false, so the call returns the initial DataSet.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, USProcName);
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;


        }




        /// <summary>
        /// Reads GSTR1 data for one month. The caller passes StateCode before ProcName, but the
        /// data layer receives ProcName first; keep that mapping when either signature changes. The
        /// assessee and premise ids are doubles here, unlike the long ids used by the GSTR6 and ANX
        /// methods.
        /// </summary>
        public DataSet GetData_GSTR1(int Fyear, int Month, string StateCode, double GSTAsseessId,double GSTPremiseId,string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    // Runs on each pass, so a retried attempt checks the connection again.
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1(remoteClient, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // Reported under a fixed tag rather than USProcName, so setting that property
                    // has no effect on this method's error reports. Several other readers below
                    // share the same tag.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // Server data after a completed attempt. After a Cancel answer or a non-network error,
            // it is the DataSet from _Dtsutil.CreateDataSet.
            return ReturnDS;
        }


        /// <summary>
        /// Quarterly form of GetData_GSTR1. Start_Month and End_Month are forwarded in that order,
        /// ahead of ProcName and StateCode, and the double ids come last. The months reach the data
        /// layer as given, with no range check here.
        /// </summary>
        public DataSet GetData_GSTR1Qtrly(int Fyear, int Start_Month,int End_Month, string StateCode, double GSTAsseessId, double GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1Qtrly(remoteClient, Fyear, Start_Month, End_Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // Retry repeats the whole pass, including the connection check and the
                    // quarterly fetch. Any other answer ends the loop.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // Same rule as the other readers: the server's DataSet after success, otherwise the
            // one created at the top.
            return ReturnDS;
        }


        /// <summary>
        /// Fetch records to generate json file
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="Month"></param>
        /// <param name="StateCode"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetData_GSTR1FileJson(int Fyear, int Month, string StateCode, out BrasatiaException webexception)
        {
            // Unlike the other readers, the procedure name is fixed as USPInv_GSTR1_Json_Select,
            // and only year, month and state narrow the query. No assessee or premise id is sent.
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    // to get the specific record
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1FileJson(remoteClient, Fyear, Month, "USPInv_GSTR1_Json_Select", StateCode, out webexception);

                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;

                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // Reported under this method's own name, not USProcName.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_BLL.GetData_GSTR1FileJson");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }

		/// <summary>
		/// Writes filing and error flags for one transaction id through the data layer and returns
		/// its row-affected result. false comes back both when the data layer reports it and when
		/// the loop ends on an error; for example, a socket error answered Cancel leaves
		/// BlnRowAffected at false.
		/// </summary>
		public bool UpdateIsField(string TxnID, int IsFiled, int IsError, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            do
            {
                // Unlike the readers, webexception is cleared at the top of each pass, so after a
                // retry it reflects only the latest attempt.
                webexception = _BrasatiaException.Webexceptionclear();


                //Check connection is open.. 
                try
                {
                    // The connection check runs on each pass before the update is sent.
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateIsField(remoteClient, TxnID, IsFiled,IsError, out webexception);

                    // Skipped when the update throws, because control leaves the try block first.
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // UpdateGSTR2IsField and UpdateGSTR4IsField report under this same tag.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.UpdateIsField");
                    // None ends the loop, and BlnRowAffected stays false because the assignment
                    // above never completed.
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;

        }

		/// <summary>
		/// Same per-pass flow as UpdateIsField, but the flags go to the data layer's GSTR2 update.
		/// Returns false when no attempt completes.
		/// </summary>
		public bool UpdateGSTR2IsField(string TxnID, int IsFiled, int IsError, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            do
            {
                // Cleared on each pass, as in UpdateIsField, so a retry starts from a cleared
                // value.
                webexception = _BrasatiaException.Webexceptionclear();


                //Check connection is open.. 
                try
                {
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateGSTR2IsField(remoteClient, TxnID, IsFiled, IsError, out webexception);

                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // Only a Retry answer sends the same TxnID and flags again.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.UpdateIsField");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;

        }
        /// <summary>
        /// GSTR4 counterpart of UpdateIsField, with the same arguments, the same per-pass clearing
        /// of webexception, the same retry rules and a false result on failure.
        /// </summary>
        public bool UpdateGSTR4IsField(string TxnID, int IsFiled, int IsError, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            do
            {
                webexception = _BrasatiaException.Webexceptionclear();


                //Check connection is open.. 
                try
                {
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateGSTR4IsField(remoteClient, TxnID, IsFiled, IsError, out webexception);

                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // A Retry answer sends the same update again on the next pass.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.UpdateIsField");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;

        }
        
        /// <summary>
        /// Sends one month's party information for an assessee and premise through the fixed
        /// procedure USPGSTR1_PartyInfo_Upload and returns the data layer's result. webexception is
        /// cleared once, before the loop, unlike in the IsField updates. Failures are reported
        /// under USProcName even though the procedure name is fixed here, so set the property
        /// before calling.
        /// </summary>
        public bool UpdatePartyInfoGSTR1_ByUSPName(int Fyear, int Month, double AssesseeId,double PremiseId, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {

                    //Check connection is open.. 
                    try
                    {
                        bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                        // to get the specific record
                        BlnRowAffected = _DALC_Print_GSTReport.UpdatePartyInfoGSTR1_ByUSPName(remoteClient, Fyear, Month, "USPGSTR1_PartyInfo_Upload", AssesseeId, PremiseId, out webexception);
                        _DALCUtilFun.CloseConnection(remoteClient);
                        break;
                    }
                    catch (System.Net.Sockets.SocketException err)
                    {
                        // Retry repeats the upload with the same year, month and ids.
                        _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                        //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                        if (_Diagrsult == DialogResult.Cancel)
                        {
                            _Diagrsult = DialogResult.No;
                        }
                        else
                        {
                            NetworkErrorHandler.Handle(this);
                        }
                    }
                    catch (Exception ex)
                    {
                        DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, USProcName);
                        // Ends the loop. BlnRowAffected stays false because the assignment in the
                        // try block never completed.
                        _Diagrsult = DialogResult.None;
                    }
                }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;


        }

        /// <summary>
        /// Quarterly form of UpdatePartyInfoGSTR1_ByUSPName. Month and Month1 are passed in that
        /// order with the fixed procedure USPGSTR1_PartyInfo_Upload_Qrtly. Everything else matches
        /// the monthly version, including the USProcName error tag and the single clearing of
        /// webexception.
        /// </summary>
        public bool UpdatePartyInfoGSTR1_ByUSPNameQtr(int Fyear, int Month,int Month1, double AssesseeId, double PremiseId, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {

                //Check connection is open.. 
                try
                {
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    // to get the specific record
                    BlnRowAffected = _DALC_Print_GSTReport.UpdatePartyInfoGSTR1_ByUSPNameQtr(remoteClient, Fyear, Month, Month1, "USPGSTR1_PartyInfo_Upload_Qrtly", AssesseeId, PremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, USProcName);
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // false means either the data layer's own result or a loop that ended on an error.
            return BlnRowAffected;


        }






        #endregion

        #region "GSTR1 Reconcile"

       

        /// <summary>
        /// Reads reconciliation data for one month. This overload takes a string StateCode and
        /// double ids. The later overload takes a month range and long ids, and a call whose third
        /// argument is an int resolves to that one, so the argument types choose which runs.
        /// </summary>
        public DataSet GetData_GSTR1Reconcile(int Fyear, int Month, string StateCode, double GSTAsseessId, double GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    // As in GetData_GSTR1, ProcName is moved ahead of StateCode when forwarded.
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1Reconcile(remoteClient, Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // Reported under a fixed tag, not USProcName.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetData_GSTR1Reconcile");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }

        /// <summary>
        /// Passes assessee, premise, year, month range, transaction id and premise state to the
        /// data layer with the fixed procedure USPGSTR1_UploadData. The procedure name sits between
        /// TxnId and PremiseState in the forwarded list. Returns false if no attempt completes.
        /// </summary>
        public bool UpdateDataGSTR1Json(long AssesseeId, long PremiseId, int Fyear, int StartMonth, int EndMonth, string TxnId, string PremiseState, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {

                //Check connection is open.. 
                try
                {
                    // Checked again on each retry pass before the upload is sent.
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateDataGSTR1Json(remoteClient, AssesseeId, PremiseId, Fyear, StartMonth, EndMonth, TxnId, "USPGSTR1_UploadData", PremiseState, out webexception);

                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // This tag is shared with UpdateDataGSTR6Json and UpdateDataGSTR1Reconcile.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.TxnTypeID");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;
        }
        /// <summary>
        /// Month-range reader: StartMonth and EndMonth go ahead of ProcName and StateCode, with the
        /// double ids last. Its error tag is the fixed string shared by GetData_GSTR1,
        /// GetData_GSTR1Qtrly and several others.
        /// </summary>
        public DataSet GetData_GSTR1New(int Fyear, int StartMonth, int EndMonth, string StateCode, double GSTAsseessId, double GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1New(remoteClient, Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // Only Retry repeats the range fetch. Cancel and every other answer end the
                    // loop.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }
        #endregion

        #region "GSTR6"
        /// <summary>
        /// GSTR6 counterpart of UpdateDataGSTR1Json, with a single StartMonth instead of a range,
        /// no state code, and the fixed procedure USPGSTR6_UploadData. Returns the data layer's
        /// result, or false when the loop ends on an error.
        /// </summary>
        public bool UpdateDataGSTR6Json(long AssesseeId, long PremiseId, int Fyear, int StartMonth, string TxnId, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {

            //Check connection is open.. 
                try
                {
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateDataGSTR6Json(remoteClient, AssesseeId, PremiseId, Fyear, StartMonth, TxnId, "USPGSTR6_UploadData", out webexception);

                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // None stops the loop, so the method returns false without sending the upload
                    // again.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.TxnTypeID");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;
        }
        /// <summary>
        /// Reads GSTR6 data for one month, using long ids and no state code. ProcName is forwarded
        /// ahead of the ids, the reverse of this method's parameter order.
        /// </summary>
        public DataSet GetData_GSTR6New(int Fyear, int StartMonth, long GSTAsseessId, long GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR6New(remoteClient, Fyear, StartMonth, ProcName, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // A Retry answer repeats the connection check and the GSTR6 fetch.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }
        /// <summary>
        /// Sends a month range and premise state for an assessee and premise to the fixed procedure
        /// USPGSTR1_ReconcileUploadData. Unlike UpdateDataGSTR1Json, no transaction id is passed.
        /// </summary>
        public bool UpdateDataGSTR1Reconcile(long AssesseeId, long PremiseId, int Fyear, int StartMonth, int EndMonth, string PremiseState, out BrasatiaException webexception)
        {
            bool BlnRowAffected = false;
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {

                //Check connection is open.. 
                try
                {
                    bool flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    //update 
                    BlnRowAffected = _DALC_Print_GSTReport.UpdateDataGSTR1Reconcile(remoteClient, AssesseeId, PremiseId, Fyear, StartMonth, EndMonth, "USPGSTR1_ReconcileUploadData", PremiseState, out webexception);

                    // Runs only after the update returns. A throw skips it on that pass.
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.TxnTypeID");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return BlnRowAffected;
        }
        /// <summary>
        /// Range overload of GetData_GSTR1Reconcile, with long ids and no state code. StartMonth
        /// and EndMonth come before ProcName in the forwarded call.
        /// </summary>
        public DataSet GetData_GSTR1Reconcile(int Fyear, int StartMonth, int EndMonth, long GSTAsseessId, long GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetData_GSTR1Reconcile(remoteClient, Fyear, StartMonth, EndMonth, ProcName, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // The server's DataSet after success, otherwise the one created at the top.
            return ReturnDS;
        }
        /// <summary>
        /// Forwards one invoice id and an Action code to the data layer and returns the DataSet it
        /// produces. A failed run returns the initial DataSet, so an empty-looking result does not
        /// show on its own whether the action reached the server.
        /// </summary>
        public DataSet GetUpdateToUnregister(int invoiceid, int Action, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.GetUpdateToUnregister(remoteClient, invoiceid, Action, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // A Retry answer sends the same invoice id and Action again.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC.GetDataSet_ByInvoiceNoYearMonth");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }

        #endregion
        #region ANX1 and ANX2
        /// <summary>
        /// ANX1 Get All Json Data
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="StartMonth"></param>
        /// <param name="EndMonth"></param>
        /// <param name="StateCode"></param>
        /// <param name="GSTAsseessId"></param>
        /// <param name="GSTPremiseId"></param>
        /// <param name="ProcName"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Print_GSTReport_DALC_GetANX1JsonData(int Fyear, int StartMonth,int EndMonth, string StateCode, long GSTAsseessId, long GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            // Forwards StartMonth and EndMonth, then ProcName ahead of StateCode, then the long
            // ids. That order differs from this method's own parameter list.
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.Print_GSTReport_DALC_GetANX1JsonData(remoteClient, Fyear, StartMonth,EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // Retry repeats the ANX1 fetch together with its connection check.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, " Print_GSTReport_DALC_GetANX1JsonData");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }
        /// <summary>
        /// Get ANX1 summary data
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="StartMonth"></param>
        /// <param name="EndMonth"></param>
        /// <param name="GSTPremiseId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet ANX1_GetSummaryData(int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, out BrasatiaException webexception)
        {
            // Apart from the period, only the premise id narrows this query, and no procedure name
            // is passed from here.
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.ANX1_GetSummaryData(remoteClient, Fyear, StartMonth, EndMonth,GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // Only Retry repeats the summary fetch.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "ANX1_GetSummaryData");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;
        }

        /// <summary>
        /// Get ANX2 Data
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="StartMonth"></param>
        /// <param name="EndMonth"></param>
        /// <param name="GSTPremiseId"></param>
        /// <param name="ProcName"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Print_GSTReport_DALC_GetANX2JsonData( int Fyear, int StartMonth, int EndMonth,  long GSTPremiseId, string ProcName, out BrasatiaException webexception)
        {
            // ProcName is forwarded before GSTPremiseId, the reverse of the parameter order here.
            // No assessee id or state code is involved.
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                try
                {

                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);
                    ReturnDS = _DALC_Print_GSTReport.Print_GSTReport_DALC_GetANX2JsonData(remoteClient, Fyear, StartMonth, EndMonth, ProcName,GSTPremiseId, out webexception);
                    _DALCUtilFun.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException err)
                {
                    // A Retry answer repeats the ANX2 fetch. Cancel becomes No and ends the loop.
                    _Diagrsult = _Webtelerr.BrasatiaError_SocketExcetion(this);

                    //Its just to get rid of Warning "The variable '_Diagrsult' is assigned but its value is never used"
                    if (_Diagrsult == DialogResult.Cancel)
                    {
                        _Diagrsult = DialogResult.No;
                    }
                    else
                    {
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, "Print_GSTReport_DALC_GetANX2JsonData");
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            // Same return rule as the other readers: server data after a completed attempt,
            // otherwise the DataSet made at the start of the call.
            return ReturnDS;
        }

        #endregion

        #endregion
    }

}
