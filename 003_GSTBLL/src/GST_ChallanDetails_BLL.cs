/*
 * Builds challan records from GST_ChallanDetails entities into Listchallan, inserts them as XML
 * bytes through GST_ChallanDetails_DALC, and deletes or reads challans through the same DALC. A
 * record needs AddDataEntGST_ChallanTaxPaid_Parent and then AddChallanToList before Insert. Socket
 * errors are handled differently here: an OK answer to the exit prompt sets dialog_result to
 * Cancel and leaves the loop at once with break. All three database methods pass resource 13707
 * for general error messages.
 */
namespace GSTBLL
{
    using System;
    using System.Collections.Generic;
    using GSTDALC;
    using System.Data;
    using System.Windows.Forms;
    using BrasatiaException;
    using GSTEntity;
    using GSTUtility;
    using System.Net.Sockets;

    public partial class GST_ChallanDetails_BLL: bll_UtilFunction
    {
        BrasatiaException exe;
        /// <summary>
        /// Each catch branch assigns this before the loop condition reads it, so a value from an
        /// earlier call never causes a retry.
        /// </summary>
        DialogResult dialog_result;

        /// <summary>
        /// The batch of finished records; Insert serializes all of it and clears it only on
        /// success.
        /// </summary>
        List<EntityPChild> Listchallan;
        EntityPChild objchallan;


        /// <summary>
        /// Starts with an empty batch, one blank record and a blank challan entity to be filled.
        /// </summary>
        public GST_ChallanDetails_BLL()
        {
            Listchallan = new List<EntityPChild>();
            objchallan = new EntityPChild();
            DataEntGST_ChallanDeatils = new GST_ChallanDetails();            
        }
        /// <summary>
        /// Places the filled challan entity on objchallan and renews the field so the next challan
        /// starts blank.
        /// </summary>
        public void AddDataEntGST_ChallanTaxPaid_Parent()
        {
            GlobalFun.Populate_Object_From_UI(objchallan, DataEntGST_ChallanDeatils);
            DataEntGST_ChallanDeatils = new GST_ChallanDetails();
        }
        
        /// <summary>
        /// Commits objchallan to the batch and starts a new record; without this call the entity
        /// set above is not sent by Insert.
        /// </summary>
        public void AddChallanToList()
        {
            GlobalFun.MyAddItem(Listchallan, objchallan);
            objchallan = new EntityPChild();
        }

        public bool Insert(out BrasatiaException webexception)
        {
            bool flag = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    // Serialized before Connect, so its errors go to the general branch without a
                    // connection attempt.
                    Byte[] XmlController = GlobalFun.XMLSerialization(Listchallan);
                    this.Connect(bll_UtilFunction.ClientDBName);
                    GST_ChallanDetails_DALC objdalc = new GST_ChallanDetails_DALC();
                    flag = objdalc.InsertChallan(remoteClient,XmlController,out webexception);
                    // Clearing only on success leaves the batch in place for another Insert after
                    // a failure.
                    if (flag)
                    {
                        Listchallan.Clear();
                    }

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // On OK the connection is closed and the loop is left with break; setting
                    // Cancel keeps dialog_result from holding OK afterwards.
                    dialog_result = this.Communication_Error_Exit();
                    if (dialog_result == DialogResult.OK)
                    {
                        dialog_result = DialogResult.Cancel;
                        this.CloseConnection(remoteClient);
                        break;
                    }
                    // For other answers Communication_Error_Retry runs, and control then falls to
                    // the while condition.
                    Communication_Error_Retry();
                }
                catch (Exception e)
                {
                    dialog_result = this.Standard_Exception_Exit_Retry(e, Get_Local_Resource(13707));
                }
            } while (dialog_result == DialogResult.OK);
            return flag;
        }
        /// <summary>
        /// Passes the Id string to DeleteChallan unchanged and returns false if the loop ends
        /// before the DALC result is stored.
        /// </summary>
        public bool Delete(String Id, out BrasatiaException webexception)
        {
            bool flag = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                   
                    this.Connect(bll_UtilFunction.ClientDBName);
                    GST_ChallanDetails_DALC objdalc = new GST_ChallanDetails_DALC();
                    flag = objdalc.DeleteChallan(remoteClient, Id, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dialog_result = this.Communication_Error_Exit();
                    if (dialog_result == DialogResult.OK)
                    {
                        dialog_result = DialogResult.Cancel; this.CloseConnection(remoteClient);
                        break;
                    }
                    Communication_Error_Retry();
                }
                catch (Exception e)
                {
                    dialog_result = this.Standard_Exception_Exit_Retry(e, Get_Local_Resource(13707));
                }
            } while (dialog_result == DialogResult.OK);
            return flag;
        }
        /// <summary>
        /// Returns null if no attempt completes. Here the exception branch stores the dialog's answer
        /// in dialog_result, so an OK answer runs the call again.
        /// </summary>
        public DataSet GetChallanData(out BrasatiaException webexception)
        {
            DataSet ds = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    this.Connect(bll_UtilFunction.ClientDBName);
                    GST_ChallanDetails_DALC objdalc = new GST_ChallanDetails_DALC();
                    ds = objdalc.GetChallanData(remoteClient, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dialog_result = this.Communication_Error_Exit();
                    if (dialog_result == DialogResult.OK)
                    {
                        dialog_result = DialogResult.Cancel;
                        break;
                    }
                    Communication_Error_Retry();
                }
                catch (Exception e)
                {
                    dialog_result = this.Standard_Exception_Exit_Retry(e, Get_Local_Resource(13707));
                }
            } while (dialog_result == DialogResult.OK);
            return ds;
        }



        /// <summary>
        /// Public entity filled before AddDataEntGST_ChallanTaxPaid_Parent, which replaces it with
        /// a blank instance.
        /// </summary>
        public GST_ChallanDetails DataEntGST_ChallanDeatils;
    }
}
