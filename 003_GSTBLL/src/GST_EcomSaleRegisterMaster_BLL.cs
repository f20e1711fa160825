/*
 * Queues e-commerce sale register masters with their itemwise lines, sends them to a remote
 * service, and reads sale data back. Fill DataGST_EcomSaleRegisterMaster and call
 * AddGST_EcomSaleRegisterMaster, then fill and add each item with AddGST_EcomItemwiseSaleRegister.
 * Call AddEcomSaleRegisterRecord to queue the parent, and InsertEcomSaleRegister sends every
 * queued record as one compressed payload. Both remote methods connect, call and disconnect inside
 * a loop that repeats after a socket error while the dlgResult field is Retry.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ERP_Entity;
using WebtelException;
using System.Data;
using GSTDALC;
using System.Windows;
using GSTEntity;
using GSTUtility;
using System.Windows.Forms;
using GSTEntity.Forms;

namespace GSTBLL
{
    public class GST_EcomSaleRegisterMaster_BLL : bll_UtilFunction
    {


        WebtelException.WebtelException gst_excep;
        DialogResult dlgResult;
        /// <summary>
        /// Records wait here until InsertEcomSaleRegister succeeds, and only then is the list
        /// cleared. After a failed or abandoned save they are sent again along with any records
        /// added later.
        /// </summary>
        List<EntityPChild> GST_EcomSaleRegister_List = new List<EntityPChild>();
        EntityPChild parent_EcomSaleRegisterMaster = new EntityPChild();

        public GST_EcomSalesRegisterMaster DataGST_EcomSaleRegisterMaster = new GST_EcomSalesRegisterMaster();



        public GST_EcomItemwiseSaleRegister DataGST_EcomItemwiseSaleRegister = new GST_EcomItemwiseSaleRegister();



        public void AddGST_EcomSaleRegisterMaster()
        {
            base.InitEntityProperties(parent_EcomSaleRegisterMaster, DataGST_EcomSaleRegisterMaster);

            DataGST_EcomSaleRegisterMaster = new GST_EcomSalesRegisterMaster();
        }

        public void AddGST_EcomItemwiseSaleRegister()
        {

            // Each item goes to base.InsertChieldEntity with base.ShallowCopy_EntityPChild of the
            // parent rather than the parent itself. Items must follow
            // AddGST_EcomSaleRegisterMaster so the master for this record has already been passed
            // to the parent.
            base.InsertChieldEntity(base.ShallowCopy_EntityPChild(parent_EcomSaleRegisterMaster), DataGST_EcomItemwiseSaleRegister);

            DataGST_EcomItemwiseSaleRegister = new GST_EcomItemwiseSaleRegister();

        }

        public void AddEcomSaleRegisterRecord()
        {
            base.InsertParentAndChildRecord(GST_EcomSaleRegister_List, parent_EcomSaleRegisterMaster);
            // A fresh parent starts the next record, so the queued one is not touched by later Add
            // calls on this instance.
            parent_EcomSaleRegisterMaster = new EntityPChild();
        }

        /// <summary>
        /// Insert Data from GSt Ecom Sales Register
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertEcomSaleRegister(out WebtelException.WebtelException webexception)
        {

            bool blSaved = true;//default true
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] execParam = base.EncodeAndCompressObject(GST_EcomSaleRegister_List);

                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.InsertEcomSaleRegister(execParam, out webexception);
                    if (blSaved)
                    {
                        GST_EcomSaleRegister_List.Clear();
                    }
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
                catch (System.Net.Sockets.SocketException)
                {

                    // A No answer turns into Retry, and the encode, connect and send run again.
                    // Other answers mark the save failed and close the window.
                    dlgResult = base.GetGetDialogResult(this);
                    if (dlgResult == System.Windows.Forms.DialogResult.No)
                    {
                        dlgResult = System.Windows.Forms.DialogResult.Retry;

                    }
                    else
                    {
                        blSaved = false;
                        base.CloseWindow(this);

                    }
                }
                #endregion  
                catch (Exception exc)
                {
                    // Non-socket exceptions are shown in a message box, not rethrown, and end the
                    // loop with a false result.
                    blSaved = false;
                    dlgResult = System.Windows.Forms.DialogResult.None;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EcomSaleRegisterMaster_BLL [InsertEcomSaleRegister]");
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;
        }

        /// <summary>
        /// Returns an empty DataSet, not null, when the call fails with a non-socket exception or
        /// the window is closed after a socket error.
        /// </summary>
        public System.Data.DataSet GetEcomSaleData(ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet resultSet = new System.Data.DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    resultSet = remoteClient.GetEcomSaleData(out webexception);
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
                catch (System.Net.Sockets.SocketException)
                {

                    dlgResult = base.GetGetDialogResult(this);
                    if (dlgResult == System.Windows.Forms.DialogResult.No)
                    {
                        dlgResult = System.Windows.Forms.DialogResult.Retry;

                    }
                    else
                    {
                        base.CloseWindow(this);

                    }
                }
                #endregion  
                catch (Exception exc)
                {
                    dlgResult = System.Windows.Forms.DialogResult.None;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EcomSaleRegisterMaster_BLL [GetEcomSaleData]");
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }

    }

}
