/*
 * Queues partner rows for insertion, deletes partners by assessee and premise or by those keys
 * plus a KMP id, and reads the partner list. Adding a row takes two calls in order:
 * AddDataEntGST_Partner_ToObjEPC_Parent wraps DataEntGST_Partner into ObjGST_Partner, then
 * AddObjGST_Partner_TolstGST_Partner appends that wrapper to lstGST_Partner. Insert compresses the
 * list into one payload for GST_Partner_DALC. The insert and both deletes run inside the same
 * retry loop on a SocketException, while GetDataGST_PartnerList has no loop and no catch.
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
    public partial class GST_Partner_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        /// <summary>
        /// Shared by the looped methods. Each socket catch sets it before the loop test reads it.
        /// </summary>
        DialogResult dialogResult;

        public EntityPChild ObjGST_Partner;
        /// <summary>
        /// Private queue, reached by callers only through the two add methods and Insert.
        /// </summary>
        List<EntityPChild> lstGST_Partner = null;
        public GST_Partner DataEntGST_Partner;

        public GST_Partner_BLL()
        {
            lstGST_Partner = new List<EntityPChild>();
            ObjGST_Partner = new EntityPChild();
            DataEntGST_Partner = new GST_Partner();
        }

        public void AddDataEntGST_Partner_ToObjEPC_Parent()
        {
            // If this runs twice before AddObjGST_Partner_TolstGST_Partner, both data objects are
            // passed to the same wrapper.
            EntityPChild.InitilizeDataEntityPChild(ObjGST_Partner, this.DataEntGST_Partner);
            // A fresh instance is assigned so that the next partner's values are not set on the
            // object just wrapped.
            DataEntGST_Partner = new GST_Partner();
        }

        public void AddObjGST_Partner_TolstGST_Partner()
        {
            EntityPChild.AddListobjR(lstGST_Partner, ObjGST_Partner);
            // Without a prior AddDataEntGST_Partner_ToObjEPC_Parent call, the wrapper appended
            // here holds no partner data.
            ObjGST_Partner = new EntityPChild();
        }

        /// <summary>
        /// Sends all queued partners at once. The list is cleared once the insert succeeds and kept
        /// after a failed call.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned if every attempt throws before the DALC insert returns.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(lstGST_Partner);

                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    blnRetVal = GST_Partner_DALC.Insert(remoteClient, CompValue, ref webexception);
                    if (blnRetVal)
                    {
                        lstGST_Partner.Clear();
                    }

                    // Reached only when the DALC call returns without throwing.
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
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }

        /// <summary>
        /// Function: Delete  
        /// </summary>
        public bool DeleteByAsseseeIdPremiseId(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    // The ids arrive as double and go to the DALC as they are. No conversion or
                    // range check is made here.
                    blnRetVal = GST_Partner_DALC.DeleteByAsseseeIdPremiseId(remoteClient, AsseesseID, PremiseID, ref webexception);

                    // Committed whether the delete returned true or false. Only an exception skips
                    // it.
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
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }

        /// <summary>
        /// Function: Delete  
        /// </summary>
        public bool DeleteByAsseseeIdPremiseIdKMPId(double AsseesseID, double PremiseID, double KMPId, out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    // Same flow as DeleteByAsseseeIdPremiseId, with KMPId passed to the DALC as a
                    // third key.
                    blnRetVal = GST_Partner_DALC.DeleteByAsseseeIdPremiseIdKMPId(remoteClient, AsseesseID, PremiseID,KMPId, ref webexception);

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
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }


        /// <summary>
        /// Function: Select GST_PartnerList By AssesseeId, PremiseId
        /// </summary>
        public DataSet GetDataGST_PartnerList(Double AssesseeId, Double PremiseId, ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet retDataSet = new DataSet();
            // There is no try/catch or retry here, so a SocketException or any other exception
            // reaches the caller and CommitTransaction is skipped.
            bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
            // webexception is passed on by ref without being reset, so the DALC receives the
            // caller's own instance.
            retDataSet = GST_Partner_DALC.GetGSTPartnerList(remoteClient, AssesseeId, PremiseId, ref webexception);
            CommitTransaction(remoteClient);
            return retDataSet;

        }


    }
}
