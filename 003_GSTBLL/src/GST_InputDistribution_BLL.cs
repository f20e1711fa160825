/*
 * Builds input-distribution master and detail records, saves them in one call, and reads invoice,
 * distribution, debit/credit and summary data sets. A master entity is attached to ObjEPC with
 * AddGST_InputDistributionMaster. Detail entities go into ObjEPC's child list with
 * AddGST_InputDistributionDetails, or are attached directly with AddItemToParent.
 * AddInputDistributionRecord then queues ObjEPC in lstEPC. Each database method retries a
 * SocketException while dr equals Yes, and the general catch sets dr to No.
 */
using System;
using System.Collections.Generic;

using BrasatiaException;
using System.Windows.Forms;
using System.Data;

using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    public partial class GST_InputDistribution_BLL : bll_UtilFunction
    {
        #region Define Variable 

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by every retry loop. Because it is a field, its value persists between calls.
        /// </summary>
        DialogResult dr;

        /// <summary>
        /// Queued parent records. InsertDistributionRegister serializes the list, and
        /// GetInputDistributionRecord hands it out.
        /// </summary>
        List<EntityPChild> lstEPC;
        /// <summary>
        /// Current parent record. It holds the master entity plus either a child list of details or
        /// a directly attached detail.
        /// </summary>
        EntityPChild ObjEPC;

        public GST_InputDistributionMaster Data_GST_InputDistributionMaster;
        public GST_InputDistributionDetails Data_GST_InputDistributionDetails;

        #endregion

        #region Constructor

        public GST_InputDistribution_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Data_GST_InputDistributionMaster = new GST_InputDistributionMaster();
            Data_GST_InputDistributionDetails = new GST_InputDistributionDetails();
        }
        #endregion

        #region DataEntity To EntityChild and EntityChild To List 

        /// <summary>
        /// Call this first for each record, before adding details and before
        /// AddInputDistributionRecord.
        /// </summary>
        public void AddGST_InputDistributionMaster()
        {
            Adduitech.addSubObjToParentEntityObj(ObjEPC, Data_GST_InputDistributionMaster);
            Data_GST_InputDistributionMaster = new GST_InputDistributionMaster();
        }

        /// <summary>
        /// Adds the current detail to the child-entity list that Entityprocess returns for ObjEPC,
        /// so several details can sit under one master.
        /// </summary>
        public void AddGST_InputDistributionDetails()
        {
            List_Uitech.addSubObjToParentEntityObjList(Entityprocess.Getlstchildentity(ObjEPC), Data_GST_InputDistributionDetails);
            Data_GST_InputDistributionDetails = new GST_InputDistributionDetails();
        }

        /// <summary>
        /// Attaches the detail to ObjEPC the same way the master is attached, not through the child
        /// list.
        /// </summary>
        public void AddItemToParent()
        {
            Adduitech.addSubObjToParentEntityObj(ObjEPC, Data_GST_InputDistributionDetails);
            Data_GST_InputDistributionDetails = new GST_InputDistributionDetails();
        }

        /// <summary>
        /// Queues the finished parent record and starts a new one from Entityprocess.
        /// </summary>
        public void AddInputDistributionRecord()
        { 
            List_Uitech.addEntityPChildInList(lstEPC, ObjEPC);
            ObjEPC = Entityprocess.GetNewEnityPchild();
        }
        #endregion


        #region Function In Database

        /// <summary>
        /// Returns the queue object itself rather than a copy, so anything the caller adds or
        /// removes changes what InsertDistributionRegister will send.
        /// </summary>
        public List<EntityPChild> GetInputDistributionRecord()
        {
            return lstEPC;
        }

        /// <summary>
        /// The DAL returns serialized bytes, which Multiplicites.GetDataSetFromByte turns back into
        /// a DataSet. FormOpenType comes after the ref webexception in the signature and is passed
        /// to the DAL in the same place.
        /// </summary>
        public DataSet GetInvoiceList(double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception,int FormOpenType)
        {
            // This is what the caller receives if a general error ends the loop before ds is
            // reassigned.
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = Multiplicites.GetDataSetFromByte(GST_InputDistribution_DAL.GetInvoiceList(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, out webexception,FormOpenType));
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetInvoiceList-L-121");
                    // Setting dr to No ends the loop. Otherwise a Yes left by an earlier socket
                    // retry would repeat the failed call.
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        /// <summary>
        /// Returns the DAL's status, or false if an exception ends the loop.
        /// </summary>
        public bool InsertDistributionRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {

                    byte[] buffer = Multiplicites.GetByteWith1PlusNchildMultiple(lstEPC);
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    // Unlike the other insert wrappers, this method never clears lstEPC. Queued
                    // records remain after a successful call until the caller changes the list or
                    // a new instance is made.
                    status = GST_InputDistribution_DAL.InsertDistributionRegister(remoteClient, buffer, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-InsertDistributionRegister-L-140");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return status;
        }


        /// <summary>
        /// Same byte-to-DataSet path and error handling as GetInvoiceList, using the DAL's
        /// distribution-list query.
        /// </summary>
        public DataSet GetDistributionList(double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = Multiplicites.GetDataSetFromByte(GST_InputDistribution_DAL.GetDistributionList(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, out webexception, FormOpenType));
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetDistributionList-L-181");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        /// <summary>
        /// Pending variant of GetDistributionList, with the same arguments, conversion and error
        /// handling.
        /// </summary>
        public DataSet GetDistributionListPending(double Assesseeid, double PremiseId, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = Multiplicites.GetDataSetFromByte(GST_InputDistribution_DAL.GetDistributionListPending(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, out webexception,FormOpenType));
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetDistributionList-L-140");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }


        /// <summary>
        /// The DAL hands back a DataSet directly, so there is no byte conversion here. The ids are
        /// long rather than double, and DocType is a string.
        /// </summary>
        public DataSet GetDrCrList(long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, string DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_InputDistribution_DAL.GetDrCrList(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, DocType, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetDrCrList-L-181");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }


        /// <summary>
        /// Like GetDistributionList, the DAL result comes back as bytes and is converted into a
        /// DataSet, but there is no FormOpenType argument.
        /// </summary>
        public DataSet GetDistributionSummary(long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = Multiplicites.GetDataSetFromByte(GST_InputDistribution_DAL.GetDistributionSummary(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, out webexception));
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetDistributionSummary-L-186");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        /// <summary>
        /// The DAL returns a DataSet directly. The arguments are the same as
        /// GetDistributionSummary, without any conversion step.
        /// </summary>
        public DataSet GetDataForISDAdjustment(long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_InputDistribution_DAL.GetDataForISDAdjustment(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-GetDataForISDAdjustment-L-800");
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        /// <summary>
        /// Same flow as GetDataForISDAdjustment plus a DocType filter, which is an int here but a
        /// string in GetDrCrList.
        /// </summary>
        public DataSet GetInvoiceSummary(long Assesseeid, long PremiseId, int Fyear, int Monthid, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = Err_Uitech.getDataSet();
            webexception = ExceptionBLL.assingNewBrasatiaException();
            do
            {
                try
                {
                    bool createconn = Databaseprocess.checktransactionDB(remoteClient, ClientDBName);
                    ds = GST_InputDistribution_DAL.GetInvoiceSummary(remoteClient, Assesseeid, PremiseId, Fyear, Monthid, IsEligible, DocType, out webexception);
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
                    DialogResult ddrrr = ShowInformation.reportGeneralError(this, exGenaral, "GST-C://ClientGST/GSTBLL/GST_InputDistribution_BLL.cs-InvoiceSummary-L-212");
                    // The No reset ends the loop, and the error-source data set from Err_Uitech is
                    // returned unchanged.
                    dr = System.Windows.Forms.DialogResult.No;
                }
            } while (dr == System.Windows.Forms.DialogResult.Yes);

            return ds;
        }

        #endregion
    }
}
