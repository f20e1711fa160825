/*
 * Queues opening-balance rows, inserts or updates them as one compressed payload, and reads
 * balances for one assessee, premise, financial year and month. AddDataToParent wraps
 * Data_GST_OpeningBal into ObjEPC and appends it to List_OpeningBal in one call.
 * InsertGST_OpeningBal and UpdateGST_OpeningBal compress the same list and neither clears it, so a
 * row queued once goes into every later insert or update on this instance. In all three database
 * methods, a non-socket exception shows a message box and then leaves the loop directly with
 * break.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using System.Runtime.Remoting.Messaging;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_OpeningBal_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        DialogResult dialogResult;

        /// <summary>
        /// Wrapper that AddDataToParent fills and appends, then replaces with a new instance.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Private queue that both InsertGST_OpeningBal and UpdateGST_OpeningBal read in full.
        /// </summary>
        List<EntityPChild> List_OpeningBal = null;
        public GST_OpeningBal Data_GST_OpeningBal;

        public GST_OpeningBal_BLL()
        {
            List_OpeningBal = new List<EntityPChild>();

            ObjEPC = new EntityPChild();
            Data_GST_OpeningBal = new GST_OpeningBal();
        }

        public void AddDataToParent()
        {
            // The steps run in this order: wrap, reset the data object, append, reset the wrapper.
            // This gives each queued entry its own wrapper and its own data object.
            EntityPChild.InitilizeDataEntityPChild(ObjEPC, this.Data_GST_OpeningBal);
            Data_GST_OpeningBal = new GST_OpeningBal();
            EntityPChild.AddListobjR(List_OpeningBal, ObjEPC);
            ObjEPC = new EntityPChild();
        }

        public bool InsertGST_OpeningBal(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws before the DALC insert returns.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Built from the whole list, including rows already sent by an earlier insert
                    // or update on this object.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(List_OpeningBal);

                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
            
                    blnRetVal = GST_OpeningBal_DALC.InsertGST_OpeningBalance(remoteClient, CompValue, ref webexception);

                    // Reached only when the DALC call returns without throwing, whatever its bool
                    // result.
                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    // Leaves the loop at once without resetting dialogResult. The next call still
                    // does not read the old value, because the loop test is reached only after a
                    // socket catch has set it.
                    break;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }

        public bool UpdateGST_OpeningBal(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws before the DALC update returns.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Same list as the insert, so an update sends every row queued on this
                    // instance.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(List_OpeningBal);

                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    blnRetVal = GST_OpeningBal_DALC.UpdateGST_OpeningBalance(remoteClient, CompValue, ref webexception);

                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    break;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }

        public DataSet GetGST_OpeningBal(Int64 AssesseeId, Int64 PremiseId, int Fyear,int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            // The parameter is ref, but the caller's instance is replaced here before the DALC
            // call, so any value passed in is never read.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    retDataSet = GST_OpeningBal_DALC.get_GST_OpBa_By_AsseseeId_PremisesId_FinYearId_MonthId(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    break;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return retDataSet;
        }

        

    }
}
