/*
 * Wraps one GSTR6 report fetch in a retry loop that is driven by the user's answer to a network
 * error dialog. GetDataSet_ByUSPName checks the client connection, forwards its filters and the
 * procedure name to the data layer, then closes the connection and returns the DataSet. A socket
 * failure shows a dialog, and only a Retry answer runs the whole attempt again. Any other
 * exception is reported under USProcName, which the caller sets beforehand, and ends the loop.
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

    public partial class Print_GSTR6Report_BLL:bll_UtilFunction 
    {
        #region Data Members
        BrasatiaException _VatBrasatiaException;
        DialogResult _Diagrsult;
        private string _USProcName;
        #endregion

        #region Constructors

        public Print_GSTR6Report_BLL()
		{
            _clsLogApp.Create(this, "");
		}
        
        #endregion

        #region Properties

        public string USProcName
        {
            get { return _USProcName; }
            set { _USProcName = value; }
        }

        #endregion

        #region Function declarations



        /// <summary>
        /// Returns the data layer's DataSet after a completed attempt, or the object created on the
        /// first line when the loop ends on an error. webexception is cleared once, before the
        /// loop, so after a retry it holds whatever the data layer last assigned to it.
        /// </summary>
        public DataSet GetDataSet_ByUSPName(int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, out BrasatiaException webexception)
        {
            DataSet ReturnDS = _Dtsutil.CreateDataSet();
            webexception = _BrasatiaException.Webexceptionclear();
            do
            {
                //Check connection is open.. 
                try
                {
                    bool con_flag = _DALCUtilFun.CheckConnectionFlag(remoteClient, bll_UtilFunction.ClientDBName);

                    // to get the specific record
                    ReturnDS = _DALC_Print_GSTR6Report.GetDataSet_ByUSPName(remoteClient, Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, out webexception);
                    // Reached only when the fetch returns normally. An exception skips this close
                    // as well as the break, and control goes to a catch block.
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
                        // Runs for every dialog answer except Cancel, Retry included, so it is
                        // called before each repeated attempt.
                        NetworkErrorHandler.Handle(this);
                    }
                }
                catch (Exception ex)
                {
                    // Other exceptions are reported and reset _Diagrsult, so they end the loop even
                    // if an earlier socket error left Retry.
                    DialogResult dgrslt = _ExceptionHandling.ErrorHandling_Exception_DALC(this, ex, USProcName);
                    _Diagrsult = DialogResult.None;
                }
            }
            while (_Diagrsult == DialogResult.Retry);
            return ReturnDS;


        }



        #endregion
    }
}
