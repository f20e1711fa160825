/*
 * Collects nil-data rows for one upload and reads nil data back, either for one month or for a
 * GSTR1 report over two month values. AddTolist does the whole add in one call: it wraps Data_NIL
 * into objEPC, appends objEPC to LstNIL, and gives both fields fresh objects. Insert_NilData
 * compresses LstNIL and sends it to GST_NilData_DALC inside a transaction opened by GetTransaction
 * and closed by CommitTransaction. Every database method repeats the same loop, where a
 * SocketException lets the user retry and any other exception is shown in a message box.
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
    public partial class GST_NilData_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        /// <summary>
        /// Kept as a field. Every catch sets it before the loop test, so a value left by an earlier
        /// call is never read.
        /// </summary>
        DialogResult dialogResult;

        /// <summary>
        /// Public, so callers can read or change the queued rows directly. Insert_NilData does not
        /// clear it, so rows stay queued after a successful insert and are part of the payload on
        /// the next call.
        /// </summary>
        public List<EntityPChild> LstNIL;
        /// <summary>
        /// Wrapper that AddTolist fills, appends and then replaces, so each list entry is a
        /// different instance.
        /// </summary>
        EntityPChild objEPC;
        /// <summary>
        /// Data object the caller fills before each AddTolist. AddTolist replaces it with a new
        /// instance once it has been wrapped.
        /// </summary>
        public GST_NilData Data_NIL;


        public GST_NilData_BLL()
        {
            LstNIL = new List<EntityPChild>();
            objEPC = new EntityPChild();
            Data_NIL = new GST_NilData();
        }


        public void AddTolist()
        {
            // The order matters here. The data is wrapped before Data_NIL is replaced, and objEPC
            // is appended before it is replaced, so each list entry carries the values set since
            // the previous call.
            EntityPChild.InitilizeDataEntityPChild(objEPC, this.Data_NIL);
            Data_NIL = new GST_NilData();
            EntityPChild.AddListobjR(LstNIL, objEPC);
            objEPC = new EntityPChild(); 
        }

        public bool Insert_NilData(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, taken from the eGST_Transaction.KOD member converted to bool. It is
            // returned unchanged when every attempt throws before the DALC call returns.
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            // Retry loop: a socket failure asks the user, Yes becomes Retry, and any other choice
            // goes to HandleSocketException. A general exception shows its message and ends the loop.
            do
            {
                try
                {
                    // An empty LstNIL is still compressed and sent, because no count check is made
                    // here.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(LstNIL);

                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    // blnRetVal is assigned only here, so it reflects the last attempt that
                    // reached and finished the DALC call.
                    blnRetVal = GST_NilData_DALC.Insert(remoteClient, CompValue, ref webexception);

                    // Committed whether the insert returned true or false. Only an exception skips
                    // the commit.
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
        /// Function: Get Nil Data By Assessee, Premise, FinYear, MonthId
        /// </summary>

        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // This query takes one month id. GetNilDataForGSTR1Report passes two month
                    // values, MonthId and MonthIdL, to its own DALC query.
                    retDataSet = GST_NilData_DALC.get_Nil_Data_ByAssesseePremiseFinYear(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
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

            return retDataSet;
        }

        /// <summary>
        /// Function: Get Nil Data By Assessee, Premise, FinYear for GSTR1 Report
        /// </summary>

        public DataSet GetNilDataForGSTR1Report(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId,int MonthIdL, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet kept as the result when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // Both month values go to the DALC unchanged. This method makes no check on
                    // how MonthId relates to MonthIdL.
                    retDataSet = GST_NilData_DALC.get_Nil_Data_GSTR1Report(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, MonthIdL, ref webexception);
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
                    // Other failures are only shown to the user, and the empty DataSet is
                    // returned.
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return retDataSet;
        }
    }
}
