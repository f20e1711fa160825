/*
 * Queues email designer records and saves them through a remote service, and loads a stored
 * template back as a DataSet. Add_EwayConsMaster prepares, queues and resets in one call, so
 * callers fill Data_GST_EmailDesigner and call it once per design before Insert_EmailDesign_BLL.
 * Insert_EmailDesign_BLL sends Child_List as one compressed payload and clears it only on success.
 * Get_EmailDoc fetches a compressed byte array and decodes it with DataSetCodec. Both repeat their
 * remote call after a socket error when the user's answer is mapped to Retry.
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
    public class GST_EmailDesign_BLL : bll_UtilFunction
    {
        DialogResult dlgResult;

        /// <summary>
        /// Parent is public and is replaced after each Add_EwayConsMaster, so a reference a caller
        /// keeps points to the record already queued, not the next one.
        /// </summary>
        public EntityPChild Parent = new EntityPChild();
        public GST_EmailDesigner Data_GST_EmailDesigner = new GST_EmailDesigner();
        List<EntityPChild> Child_List = new List<EntityPChild>();

        /// <summary>
        /// Completes a whole record in one call: copy the data, queue the parent, then reset both
        /// objects. The list grows with each call until a save succeeds, so a save sends every
        /// design added since the last successful save.
        /// </summary>
        public void Add_EwayConsMaster()
        {
            base.InitEntityProperties(Parent, Data_GST_EmailDesigner);
            Data_GST_EmailDesigner = new GST_EmailDesigner();
            base.InsertParentAndChildRecord(Child_List, Parent);
            Parent = new EntityPChild();
        }

        /// <summary>
        /// Returns true unless the service reports a failure, a connection error ends the save or a
        /// non-socket exception stops it.
        /// </summary>
        public bool Insert_EmailDesign_BLL(ref WebtelException.WebtelException webex)
        {
            bool blSaved = true; //defaul true
            webex = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] execParam = base.EncodeAndCompressObject(Child_List);

                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.Insert_EmailDesign_DAL(execParam, out webex);
                    if (blSaved)
                    {
                        Child_List.Clear();
                    }
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
            catch (System.Net.Sockets.SocketException)
            {

                dlgResult = base.GetGetDialogResult(this);
                // blSaved is set to false before the answer is known. A repeated attempt that
                // succeeds sets it again from the service result.
                blSaved = false;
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
                    blSaved = false;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EmailDesign_BLL [Insert_EmailDesign_BLL]");
                    // None ends the do loop, so the exception is shown once and the method returns
                    // false.
                    dlgResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;
        }

        public DataSet Get_EmailDoc(int templateId, ref WebtelException.WebtelException webexception)
        {
            DataSet resultSet = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    int recordCount = 0;
                    byte[] dataByteArray = null;
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    dataByteArray = remoteClient.Get_EmailDoc_Byte(templateId, out webexception);
                    // With a null byte array nothing is decoded, and the empty DataSet made above
                    // is returned.
                    if (dataByteArray != null)
                    {
                        resultSet = DataSetCodec.DecompressDataSet(dataByteArray, out recordCount);

                    }
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
            catch (System.Net.Sockets.SocketException)
            {

                // A No answer maps to Retry and repeats the fetch. Other answers close the window
                // and leave the result empty.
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
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EmailDesign_BLL [Get_EmailDoc]");
                    dlgResult = System.Windows.Forms.DialogResult.None;
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }
    }
}
