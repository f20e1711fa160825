/*
 * Queues ERP company records, saves them through a remote service, and reads company lists back,
 * either all of them or by premise. AddDataToErpCompany_List passes DataEnt_ErpCompany into the
 * parent, queues it and resets both objects, so callers fill the data object and call it once per
 * company before Insert. Insert sends the queue as one compressed payload and empties it only when
 * the service reports success. All three remote methods repeat their call after a socket error
 * when a No answer is mapped to Retry. A non-socket exception is shown to the user and ends the
 * loop.
 */
using System;
using System.Collections.Generic;
using ERP_Entity;
using WebtelException;
using System.Data;
using GSTDALC;
using System.Windows;
using GSTEntity;
using GSTUtility;
using System.Windows.Forms;

namespace GSTBLL
{
    public class GST_ErpCompany_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException gst_excep;
        DialogResult dlgResult;

        /// <summary>
        /// The list grows with each AddDataToErpCompany_List. A failed or abandoned Insert leaves
        /// it intact, so the next Insert resends those companies too.
        /// </summary>
        List<EntityPChild> GST_ErpCompany_List = new List<EntityPChild>();
        public GST_ErpCompany DataEnt_ErpCompany = new GST_ErpCompany();
        EntityPChild parent_GST_ErpCompany = new EntityPChild();


        public void AddDataToErpCompany_List()
        {
            base.InitEntityProperties(parent_GST_ErpCompany, DataEnt_ErpCompany);
            // The parent is queued before the data object is replaced, and both are replaced
            // afterwards. The next company therefore starts from new objects and cannot alter the
            // queued record through these fields.
            base.InsertParentAndChildRecord(GST_ErpCompany_List, parent_GST_ErpCompany);
            DataEnt_ErpCompany = new GST_ErpCompany();
            parent_GST_ErpCompany = new EntityPChild();
        }

        /// <summary>
        /// Insert data to the Table Gst_erpcompany
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool Insert(out WebtelException.WebtelException webexception)
        {

            bool blSaved = true;//defaul true
            do
            {

                // webexception is recreated on each pass of the loop, so an attempt retried after
                // a socket error starts with a new object.
                webexception = new WebtelException.WebtelException();


                try
                {
                    byte[] execParam = base.EncodeAndCompressObject(GST_ErpCompany_List);

                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.Insert_ErpComapny(execParam, out webexception);
                    if (blSaved)
                    {
                        GST_ErpCompany_List.Clear();
                    }
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
                catch (System.Net.Sockets.SocketException)
                {

                    // No becomes Retry, and the whole encode, connect and send runs again. Other
                    // answers mark the save failed and close the window.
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
                    blSaved = false;
                    dlgResult = System.Windows.Forms.DialogResult.None;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_ErpCompany_BLL [Insert]");
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;


        }

        /// <summary>
        /// Get All Erpcompany List
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public System.Data.DataSet GetAllErpCompanyList(out WebtelException.WebtelException webexception)
        {

            // This starts as null, unlike the empty DataSet used by the other classes here. A
            // non-socket exception, or a window closed after a socket error, therefore returns
            // null, and callers must check for it.
            DataSet resultSet = null;
            do
            {

                webexception = new WebtelException.WebtelException();

                try
                {
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    resultSet = remoteClient.GetAllErpCompanyList(out webexception);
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
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_ErpCompany_BLL [GetAllErpCompanyList]");

                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }

        /// <summary>
        /// Get All Erpcompany list according to PremiseD
        /// </summary>
        /// <param name="PremiseID"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public System.Data.DataSet GetAllErpCompanyListByPremiseID(int PremiseID,out WebtelException.WebtelException webexception)
        {

            // As in GetAllErpCompanyList, failure returns null. Only PremiseID is passed to the
            // service to narrow the list.
            DataSet resultSet = null;
            do
            {

            webexception = new WebtelException.WebtelException();

            try
            {
                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                resultSet = remoteClient.GetAllErpCompanyListByPremiseID(PremiseID, out webexception);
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
                // None stops the loop, so the message box is shown once and null is returned.
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_ErpCompany_BLL [GetAllErpCompanyListByPremiseID]");
                

            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }


    }
}
