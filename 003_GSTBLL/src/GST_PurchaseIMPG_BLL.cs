/*
 * Supplies the purchase import screens with data through remoteClient, which this class inherits
 * from bll_UtilFunction, and collects import detail rows for saving. Most methods are reads that
 * pass assessee, premise, financial year and a month or month range straight to one remote call
 * and return its DataSet; each SEZ variant differs from its counterpart only in the remote method
 * it calls. Rows are built by filling DataGST_PurchaseIMPG, calling AddGST_PurchaseIMPG and then
 * AddGST_PurchaseIMPGRecord, which moves the row into plist. InsertPurchageIMPGData and
 * UpdatePurchageIMPGData send all of plist as one byte array. Every method wraps its call in the
 * same retry loop, driven by the dResult field that the socket-error dialog sets.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using System.Data;
namespace GSTBLL
{
    /// <summary>
    /// Class to manage All Bussiness logic For GST_PurchaseIMPG Table.
    /// </summary>
    /// <remarks>
    /// <para>Class Name : GST_PurchaseImpG_BLL</para> 
    /// <para>Purpose    : This is the class having bussiness logic properties and various functions to get and set values for GST_PurchaseImpG table.</para>
    /// </remarks>
    public class GST_PurchaseIMPG_BLL : bll_UtilFunction
    {
        #region Variable Declarations

        /// <summary>
        /// Global Exception catch variable instantiation
        /// <see cref="BrasatiaException"/>
        /// </summary>
        private BrasatiaException.BrasatiaException webexception;

        /// <summary>
        /// Used to store dialog result
        /// </summary>
        private DialogResult dResult;
        /// <summary>
        /// Rows waiting to be saved; insert and update serialize the whole list each time, and
        /// nothing in this class removes entries from it.
        /// </summary>
        private List<EntityPChild> plist;
        /// <summary>
        /// The row in progress. After AddGST_PurchaseIMPGRecord queues it, the field points to a
        /// new object, so the queued row is not changed by later fills.
        /// </summary>
        private EntityPChild pchild;
        #endregion

        #region Constructor

        /// <summary>
        /// Constructor, used to instantiate the entity class
        /// </summary>
        /// <seealso cref="GST_PurchaseIMPG"/>
        public GST_PurchaseIMPG_BLL()
        {
            // Every field the Add methods use is created here, so a caller can fill
            // DataGST_PurchaseIMPG and add rows straight away.
            plist = new List<EntityPChild>();
            pchild = new EntityPChild();
            DataGST_PurchaseIMPG = new GST_PurchaseIMPG();
        }

  


        #endregion

        #region "Insert Functions"

        /// <summary>
        /// The Function is used to add the values present in the properties to 
        /// <see cref="DataGST_PurchaseIMPG"/> Entity.
        /// </summary>
        public void AddGST_PurchaseIMPG()
        {
            // Hands the caller's filled entity and the pending pchild to DBAccess, then swaps in a
            // new GST_PurchaseIMPG so the next row is filled on a fresh instance. The expected
            // order per row is: fill the entity, call this, then call AddGST_PurchaseIMPGRecord.
            new DBAccess().fnGST_one_getPchild(DataGST_PurchaseIMPG, pchild);
            DataGST_PurchaseIMPG = new GST_PurchaseIMPG();
        }
        /// <summary>
        /// Appends the current pchild to plist and replaces it. Calling this twice without
        /// AddGST_PurchaseIMPG in between queues a freshly constructed row.
        /// </summary>
        public void AddGST_PurchaseIMPGRecord()
        {
            plist.Add(pchild);
            pchild = new EntityPChild();
        }


        #endregion
        #region "Get Functions"

         /// <summary>
        /// This method is used to Get the Annual Return Data table.
        /// </summary>
        public DataSet Get2PurchageDataAnnualActions(long AssesseeId, long PremiseId, int Fyear, ref  BrasatiaException.BrasatiaException webexception)
        {
            // Stays empty and is returned as is when every attempt ends in an exception.
            DataSet DataSet = new DataSet();
            // Although webexception is passed by ref, whatever the caller passed in is replaced
            // here before use; the remote call receives this new object by ref and can fill it.
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    
                    // These three steps run in order on each attempt: check the client database,
                    // fetch, close. A thrown exception skips CloseConnection and jumps to a catch.
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    DataSet = remoteClient.fnGST_two_GetDataAnnualSummaryforIMPGReturnWindow(AssesseeId, PremiseId, Fyear, ref webexception);
                    remoteClient.CloseConnection();
                    // A successful attempt leaves the loop here without checking dResult, so any
                    // YES stored earlier stays in the field.
                    break;
                }
                catch (SocketException sockex)
                {
                    // The socket error is logged before the user is asked what to do.
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    // Traced case: the first attempt throws a SocketException and the user answers
                    // YES. The answer is not OK, so GetExitMsg runs, dResult equals the YES value,
                    // and the loop repeats. If the second attempt succeeds, the break returns the
                    // fetched DataSet. An OK answer is reset to the default DialogResult instead.
                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    // Non-socket errors are reported through ClntException and do not touch
                    // dResult. Because dResult is an instance field, a YES left by an earlier
                    // retried call on this object makes even a first-attempt error here loop
                    // again.
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);
            return DataSet;
        }
        /// <summary>
        /// This method is used to Get the Annual Return Data table.
        /// </summary>
        public DataSet Get2PurchageDataAnnualActionsIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {



                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // The same sequence as Get2PurchageDataAnnualActions, only against the IMPG
                    // SEZ annual return window call.
                    DataSet = remoteClient.GetDataAnnualIMPGSEZReturnWindow(AssesseeId, PremiseId, Fyear, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    // Uses the same GSTFUNCTIONINBLL5 label as the other return-window reads in
                    // this region, so the label alone does not tell them apart.
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }
          
        /// <summary>
        /// This method is used to Get the Annual Return Data table.
        /// </summary>
        public DataSet Get2PurchageDataComp(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // Fetches the comparison data for one month; MonthId is passed through without
                    // checks.
                    DataSet = remoteClient.fnGST_GetDataCompIMPGReturnWindow(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }
        /// <summary>
        /// This method is used to Get the Annual Return Data table.
        /// </summary>
        public DataSet Get2PurchageDataCompSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // SEZ counterpart of Get2PurchageDataComp; the arguments and the retry
                    // handling are the same.
                    DataSet = remoteClient.fnGST_einv_GetDataReturnInIMPGSEZReturnWindow(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult == (DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult == (DialogResult)enmDialogResult.YES);

            return DataSet;
        }
        /// <summary>
        /// Annual comparison over a month range. MonthFrom and MonthTo go to the server as given,
        /// and nothing here checks their order or bounds.
        /// </summary>
        public DataSet Get2PurchageDataCompAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // With MonthFrom 4 and MonthTo 6, for example, exactly those two values reach the
                // remote call along with the year; any range logic is the server's.
                DataSet = remoteClient.fnGST_GetDataCompIMPGAnnuallyReturnWindow(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException sockex)
            {
                new ExceptionLoggingBLL().ExceptionLog(sockex);

                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        } 
        /// <summary>
        /// This method is used to Get the Annual Return Data table.
        /// </summary>
        public DataSet Get2PurchageDataCompAnnuallyIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // SEZ counterpart of Get2PurchageDataCompAnnually, sending the same month
                    // range unchanged.
                    DataSet = remoteClient.GetDataCompPurchaseIMPGSEZAnnualReturnWindow(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }
        /// <summary>
        /// This method is used to Get the Data table.
        /// </summary>
        public DataSet GetDataPurchageImpg(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // Monthly return-window data for imports; the result is whatever DataSet the
                // remote call returns.
                DataSet = remoteClient.fnGST_einv_GetDataReturnInIMPGReturnWindow(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException sockex)
            {
                new ExceptionLoggingBLL().ExceptionLog(sockex);

                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }
        /// <summary>
        /// This method is used to Get the Data table.
        /// </summary>
        public DataSet GetDataPurchageImpgSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // SEZ counterpart of GetDataPurchageImpg, with the same retry loop and the same
                // label.
                DataSet = remoteClient.GetDataPurchaseIMPGSEZReturnWindow(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException sockex)
            {
                new ExceptionLoggingBLL().ExceptionLog(sockex);

                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }

        /// <summary>
        /// This method is used to Get the Data table.
        /// </summary>
        public DataSet GetDataPurchageImpgAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // Same range pass-through as the annual comparison reads, against the import
                    // return-window call.
                    DataSet = remoteClient.fnGST_einv_GetDataReturnInIMPGAnnuallyReturnWindow(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }

        /// <summary>
        /// This method is used to Get the Data table.
        /// </summary>
        public DataSet GetDataPurchageImpgSEZAnnually(long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet DataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // SEZ version of the annual read above; only the remote method differs.
                    DataSet = remoteClient.GetDataPurchaseIMPGSEZAnnualReturnWindow(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL5.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return DataSet;
        }
        /// <summary>
        /// The function is used to Get the List of Purchase GST Import
        /// </summary>
        public DataSet GetDataPurchageImpgList(long AssesseeId, long PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                
                try
                {
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // Fills the monthly import list. Errors here are reported under the
                    // GSTFUNCTIONINBLL6 label rather than GSTFUNCTIONINBLL5.
                    dataSet = remoteClient.fnGST_seven_GetPurchaseImpgList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL6.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);
            return dataSet;
        }

        /// <summary>
        /// The function is used to Get the record from GST_PurchaseIMPG table for the specific Import Gst (1a)
        /// </summary>
        public DataSet GetDataPurchageImpgById(long id,out  BrasatiaException.BrasatiaException webexception)
        {
            // This empty set is returned when the record cannot be fetched.
            DataSet dataSet = new DataSet();
            // Unlike the reads above, this method takes webexception as out, so the caller does
            // not need to initialise it.
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // Fetches by a single id; no other filter is sent.
                dataSet = remoteClient.fnGST_three_GetPurchaseImpGDataById(id, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException sockex)
            {
                new ExceptionLoggingBLL().ExceptionLog(sockex);

                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL1.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        /// <summary>
        /// The function is used to Get the record from GST_PurchaseIMPG table for the specific Import Gst (1a)
        /// </summary>
        public DataSet GetSatteledPurchaseIMPG(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // Errors from this and the settled and dump reads below are labelled
                    // GSTFUNCTIONINBLL01, which is a separate label from GSTFUNCTIONINBLL1.
                    dataSet = remoteClient.fnGST_four_GetSatteledPurchaseIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        /// <summary>
        /// The function is used to Get the record from GST_PurchaseIMPG table for the specific Import Gst (1a)
        /// </summary>
        public DataSet GetSatteledPurchaseIMPGSEZ(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // SEZ counterpart of GetSatteledPurchaseIMPG.
                    dataSet = remoteClient.fnGST_four_GetSatteledPurchaseIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException sockex)
                {
                    new ExceptionLoggingBLL().ExceptionLog(sockex);

                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult == (DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
                }

            } while (dResult == (DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        /// <summary>
        /// The ids arrive here as double rather than long and are passed to the remote call
        /// unchanged.
        /// </summary>
        public DataSet GetSettledInvoices2Purchase(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                dataSet = remoteClient.fnGST_five_GetSettledInvoices2Purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException)
            {
                // The socket error is not logged here, unlike the reads that take long ids; it
                // goes straight to the retry dialog.
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        public DataSet GetSettledInvoices2PurchaseSEZ(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

            try
            {
                
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // SEZ counterpart of GetSettledInvoices2Purchase, with the same double ids and
                // unlogged socket path.
                dataSet = remoteClient.fnGST_five_GetSettledInvoices2PurchaseSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException)
            {
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }

        /// <summary>
        /// Like the settled-invoice reads, this takes double ids and does not log socket errors.
        /// </summary>
        public DataSet GetDumpInvoiceList2purchase(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {


            try
            {
                bool flag = remoteClient.CheckDbExistence(ClientDBName);
                // Returns the dump invoice list for the given month as the remote call supplies
                // it.
                dataSet = remoteClient.fnGST_six_GetDumpInvoiceList2purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                remoteClient.CloseConnection();
                break;
            }
            catch (SocketException)
            {
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        public DataSet GetDumpInvoiceList2purchaseSEZ(double AssesseeId, double PremiseId, int Fyear, int MonthId,ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // SEZ counterpart of GetDumpInvoiceList2purchase.
                    dataSet = remoteClient.fnGST_six_GetDumpInvoiceList2purchaseSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException)
                {
                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult == (DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL01.ToString());
                }

            } while (dResult == (DialogResult)enmDialogResult.YES);

            return dataSet;
        }
        #endregion
        # region Insert Records
        /// <summary>
        /// Returns the server's flag for saving the queued rows, or false when no call was made or
        /// no attempt succeeded.
        /// </summary>
        public bool InsertPurchageIMPGData(out BrasatiaException.BrasatiaException webexception)
        {
            bool isInserted = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {



            try
            {
                // The Multi_Individual_Entry setting is read and evaluated on every attempt. When
                // it is true, the rows are sent only if plist is not empty.
                if (new CommonFunctionsBLL().MultiIndividualEntryBLL(new GeneralSettingsBLL().GetPropertyValue("Multi_Individual_Entry")))
                {
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // An empty plist skips the server call, and isInserted stays false. This
                    // branch has no break, so the loop repeats only if dResult already holds the
                    // YES value.
                    if (plist.Count > 0)
                        isInserted = remoteClient.fnGST_six_InsertPurchageIMPGData(new DBAccess().GetBinaryArray(plist), ref webexception);
                    remoteClient.CloseConnection();
                }
                else
                {
                    // With the setting false, plist is serialized before the database check and is
                    // sent even when it holds no rows.
                    byte[] Pchild = new DBAccess().GetBinaryArray(plist);
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    isInserted = remoteClient.fnGST_six_InsertPurchageIMPGData(Pchild, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }


            }
            catch (SocketException)
            {
                // Socket errors in the insert path reach the retry dialog without being logged.
                dResult = new MessageBAL().MessageShow(this);
                if (dResult ==(DialogResult)enmDialogResult.OK)
                {
                    dResult = new DialogResult();
                }
                else
                {
                    new MessageBAL().GetExitMsg(this);
                }
            }
            catch (Exception ex)
            {
                // Errors are labelled GSTFUNCTIONINBLL2, the same label the 2B insert uses.
                DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL2.ToString());
            }

            } while (dResult ==(DialogResult)enmDialogResult.YES);
            return isInserted;
        }

        #endregion

        #region Update Record
        /// <summary>
        /// Sends every queued row for update and returns the server's flag, or false if no attempt
        /// succeeded.
        /// </summary>
        public bool UpdatePurchageIMPGData(out BrasatiaException.BrasatiaException webexception)
        {
            bool isUpdated = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {

                try
                {
                    // Serialization happens inside the try, so an error from GetBinaryArray is
                    // handled by the catches below, like a server error.
                    byte[] Pchild = new DBAccess().GetBinaryArray(plist);
                    bool flag = remoteClient.CheckDbExistence(ClientDBName);
                    // Unlike the insert, this does not read the Multi_Individual_Entry setting or
                    // check for an empty plist before sending.
                    isUpdated = remoteClient.fnGST_seven_UpdatePurchageIMPGData(Pchild, ref webexception);
                    remoteClient.CloseConnection();
                    break;
                }
                catch (SocketException)
                {
                    dResult = new MessageBAL().MessageShow(this);
                    if (dResult ==(DialogResult)enmDialogResult.OK)
                    {
                        dResult = new DialogResult();
                    }
                    else
                    {
                        new MessageBAL().GetExitMsg(this);
                    }
                }
                catch (Exception ex)
                {
                    // Errors from the update are labelled GSTFUNCTIONINBLL3, the same label the 2B
                    // update uses.
                    DialogResult d = new ClientSideException().ClntException(this, ex, enmExceptionOccuredIn.GSTFUNCTIONINBLL3.ToString());
                }

            } while (dResult ==(DialogResult)enmDialogResult.YES);

            return isUpdated;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Used to Get or Set values for GST_PurchaseIMPG
        /// </summary>
        public GST_PurchaseIMPG DataGST_PurchaseIMPG;
        #endregion
    }
}
