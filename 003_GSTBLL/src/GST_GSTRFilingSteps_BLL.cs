/*
 * Wraps GST return filing-step database calls so that screens can save step records and read
 * filing-step data sets. To save, a caller fills DataEntGST_GSTRFilingSteps and calls
 * AddDataEntGST_GSTRFilingSteps_ToObjEPC_Parent to attach it to ObjEPC. It then calls
 * AddObjEPC_TolstEPC to queue ObjEPC in lstEPC, and InsertGST_GSTRFilingSteps sends the whole
 * queue in one byte buffer. Every database method calls checktransactionDB, then its
 * GST_GSTRFilingSteps_DAL method, then commitAllDB on remoteClient. Except
 * DeleteWrongReturnFilingstaus, each one loops while the shared dr field equals Yes, so a
 * SocketException can be retried from a dialog.
 */
using System;
using System.Collections.Generic;

using GSTEntity;
using GSTDALC;
using BrasatiaException;
using System.Windows.Forms;
using System.Data;


namespace GSTBLL
{
    public partial class GST_GSTRFilingSteps_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Each database method below declares its own webexception parameter, which hides this
        /// field inside that method.
        /// </summary>
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Last dialog answer, read by the retry loops' while conditions. Because it is a field,
        /// its value carries over from one call to the next.
        /// </summary>
        DialogResult dr;

        /// <summary>
        /// Parent record being built up. Data entities are attached to it, and it is then queued in
        /// lstEPC.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Queue of built parent records. InsertGST_GSTRFilingSteps turns it into one byte buffer.
        /// </summary>
        List<EntityPChild> lstEPC;

        /// <summary>
        /// Entity that the caller fills before calling
        /// AddDataEntGST_GSTRFilingSteps_ToObjEPC_Parent.
        /// </summary>
        public GST_GSTRFilingSteps DataEntGST_GSTRFilingSteps;
        public GST_GSTRFilingSteps_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_GSTRFilingSteps = new GST_GSTRFilingSteps();
        }

        #region Function In Object Data Entity

        /// <summary>
        /// First step of a save: call it after filling DataEntGST_GSTRFilingSteps and before
        /// AddObjEPC_TolstEPC.
        /// </summary>
        public void AddDataEntGST_GSTRFilingSteps_ToObjEPC_Parent()
        {
            Adduitech.addSubObjToParentEntityObj(ObjEPC, DataEntGST_GSTRFilingSteps);
            // A new entity replaces the attached one, so the next record starts from default field
            // values.
            DataEntGST_GSTRFilingSteps = new GST_GSTRFilingSteps();
        }

        #endregion

        #region Function In Object EntityPChild Entity

        /// <summary>
        /// Second step of a save: queues the current parent record. Call it once per record before
        /// InsertGST_GSTRFilingSteps.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            List_Uitech.addEntityPChildInList(lstEPC, ObjEPC);
            // The next parent record comes from Entityprocess rather than from the constructor's
            // plain new EntityPChild.
            ObjEPC = Entityprocess.GetNewEnityPchild();
        }

        #endregion

        #region Function In Database For GST_GSTRFilingSteps
        /// <summary>
        /// Sends every queued record in one call and returns the DAL's status, which stays false if
        /// an exception ends the loop.
        /// </summary>
        public bool InsertGST_GSTRFilingSteps(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            // Gives the out parameter a value before the try, so the caller still receives an
            // object when the DAL call never runs.
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    // The buffer is rebuilt from lstEPC on each pass, so a retried pass sends the
                    // queue as it stands at that moment.
                    byte[] buffer = Multiplicites.GetByteWith1PlusNchildMultiple(lstEPC);
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    status = GST_GSTRFilingSteps_DAL.InsertGST_GSTRFilingSteps(remoteClient, buffer, out webexception);
                    // The queue is cleared only when the insert reports success. After a false
                    // status the same records remain for a later call.
                    if (status)
                    {
                        lstEPC.Clear();
                    }
                    // Runs whether status is true or false.
                    Databaseprocess.commitAllDB(remoteClient);
                    // Leaves the loop at once on a normal return, so dr is not consulted.
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // The answer is stored in dr, and the loop's while condition reads it after
                    // this catch.
                    dr = ShowInformation.ShowWebServiceErr(this);
                    if (dr == System.Windows.Forms.DialogResult.Retry)
                    {
                        // Retry becomes Yes because the loop condition tests only for Yes.
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    else
                    {
                        // Any answer other than Retry goes to the transaction handler, and the
                        // loop ends.
                        Databaseprocess.ShowTransactionBll(this);
                    }
                }
                catch (Exception exGenaral)
                {
                    // Any exception other than SocketException is reported, and the loop is left
                    // through break, so the stale value in dr cannot cause a repeat.
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-InsertGST_GSTRFilingSteps-L-95");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);
            return status;
        }

        /// <summary>
        /// Reads the filing-step data set for one assessee, premise, month, financial year and
        /// return type. The loop, the retry dialog and the error handling match
        /// InsertGST_GSTRFilingSteps.
        /// </summary>
        public DataSet GetGST_GSTFillingStep(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            // This initial data set is what the caller gets back if the DAL call throws.
            DataSet ds = Err_Uitech.getDataSet();
            // Whatever the caller passed by ref is replaced here, then replaced again by the DAL's
            // out value.
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_GSTRFilingSteps_DAL.GetGST_GSTFillingStep(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingStep-L-137");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        /// <summary>
        /// Like GetGST_GSTFillingStep, but it is filtered only by month and financial year, with no
        /// assessee, premise or return type.
        /// </summary>
        public DataSet GetGST_GSTFillingStepALL(int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_GSTRFilingSteps_DAL.GetGST_GSTFillingStepALL(remoteClient, MonthId, Fyear, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingStepALL-L-137");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;

        }

        /// <summary>
        /// Unlike the other database methods, this one has no retry loop. A SocketException lands
        /// in the general catch, is reported once, and the method returns false.
        /// </summary>
        public bool DeleteWrongReturnFilingstaus(out BrasatiaException.BrasatiaException webexception)
        {
            
            bool status = false;
            webexception = ExceptionBLL.assingNewBrasatiaException();
          
            try
            {
                bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                // The method takes no filter arguments, so which rows are removed is decided
                // entirely by the DAL call.
                status = GST_GSTRFilingSteps_DAL.DeleteWrongReturnFilingstaus(remoteClient, out webexception);
                Databaseprocess.commitAllDB(remoteClient);
            }
            catch (Exception exGenaral)
            {
                DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-DeleteWrongReturnFilingstaus-L-205");
            }
            return status;
            
        }

        /// <summary>
        /// Same pattern as GetGST_GSTFillingStep, but the result starts as a plain new DataSet and
        /// there is no return-type filter.
        /// </summary>
        public DataSet GetGST_GSTFillingStepall(long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_GSTRFilingSteps_DAL.GetGST_GSTFillingStepall(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingStepall-L-247");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;

        }

        /// <summary>
        /// Passes both MonthId and monthidQuterly through to the DAL. The webexception argument is
        /// out here, where the earlier getters use ref.
        /// </summary>
        public DataSet GetGST_GSTFillingStepallQtrly(long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    // The DAL method's name lacks the Get prefix that this wrapper uses.
                    ds = GST_GSTRFilingSteps_DAL.GST_GSTFillingStepallQtrly(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingStepallQtrly-L-291");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;

        }

        /// <summary>
        /// Yearly variant: it takes only the financial year, with no month. The loop and error
        /// handling are the same as in the other getters.
        /// </summary>
        public DataSet GetGST_GSTFillingStepYearly(long AsseesseID, long PremiseID, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_GSTRFilingSteps_DAL.GST_GSTFillingStepYearly(remoteClient, AsseesseID, PremiseID, Fyear,  out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingStepYearly-L-334");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;

        }
        /// <summary>
        /// Here Fyear is a string, whereas the other getters take an int. It is passed to the DAL
        /// unchanged.
        /// </summary>
        public DataSet GetGST_GSTFillingLastFive(long AsseesseID, long PremiseID, string Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_GSTRFilingSteps_DAL.GetGST_GSTFillingLastFive(remoteClient, AsseesseID, PremiseID, Fyear, out webexception);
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
                    // After a general error the new DataSet created above is returned.
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_GSTRFilingSteps_BLL.cs-GetGST_GSTFillingLastFive-L-334");
                    break;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;

        }

        #endregion
    }
}
