/*
 * Stages HSN summary rows for outward supplies and exchanges them with the server through the db
 * accessor. Each row is built in two steps: first the header DataEntGST_1RHSNSummary_OutSup is
 * passed with ObjEPC to entity.ConvertToEntity, then ObjEPC is appended to lstEPC. The insert and
 * update methods both serialize that same list. The remaining methods only read data: the saved
 * summary for a return type and period, whether a quarterly return is saved, quarterly data, and
 * annual HSN data from sales or from purchases. Every server call runs setProperties, the db
 * method and DisposeData inside a do-while loop that repeats only when the user agrees to retry a
 * socket failure.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using WebtelException;
using System.Data;
using System.Net.Sockets;

namespace GSTBLL
{
  public partial class GST_1RHSNSummary_OutSup_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException _WException;
        /// <summary>
        /// Shared by all server methods. Each catch block sets it before the loop test, and a
        /// successful attempt leaves the loop through break whatever its value.
        /// </summary>
        DialogResult _result;

        #region private
        /// <summary>
        /// This field is public, so a caller can fill the child directly as well as through the
        /// header. AddObjEPC_TolstEPC replaces it after queuing, so later edits go to a new object.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// The same list is sent by both InsertGST_1RHSNSummary_OutSup and UpdateHSNSummary. It is
        /// only appended to in this class, so rows queued for an insert are sent again by a later
        /// update on the same instance.
        /// </summary>
        List<EntityPChild> lstEPC;
        public GST_1RHSNSummary_OutSup DataEntGST_1RHSNSummary_OutSup;
        #endregion

        #region Constructor

        public GST_1RHSNSummary_OutSup_BLL()
        {
          lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_1RHSNSummary_OutSup = new GST_1RHSNSummary_OutSup();
        }
        #endregion
        /// <summary>
        /// Call this before AddObjEPC_TolstEPC for each row; reversing the order queues a child
        /// that has not been passed to ConvertToEntity. The header is then replaced so the next
        /// row's values start on a fresh object.
        /// </summary>
        public void AddDataEntGST_1RHSNSummary_OutSup_ToObjEPC_Parent()
        {
            entity.ConvertToEntity(ObjEPC, DataEntGST_1RHSNSummary_OutSup);
            DataEntGST_1RHSNSummary_OutSup = new GST_1RHSNSummary_OutSup();
        }
        public void AddObjEPC_TolstEPC()
        {
            General.AddObjectToGenericList(lstEPC, ObjEPC);
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// Returns the server's result, or false when the loop ends through a catch block. The two
        /// cases are a general exception and a declined socket retry.
        /// </summary>
        public bool InsertGST_1RHSNSummary_OutSup(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            // An out parameter must be set on every path, including the paths where the db call
            // throws.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                   
                    // The full list is serialized on each attempt, so a retry resends exactly the
                    // same rows.
                    binaryformat.DesirializeObjectToByteArray(lstEPC, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertGST_1RHSNSummary_OutSup(remoteClient, ByteData, out  webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        // Turning Yes into Retry is what makes the while condition run the attempt
                        // again. Any other answer is reported through SocketErrorReport, and the
                        // loop exits unless that answer equals Retry.
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    // None stops the loop, so a general failure is reported once through
                    // CommonException and is never retried.
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        #region GetData
        /// <summary>
        /// Arguments reach the db call in a different order from the parameter list's grouping
        /// elsewhere: return type, month and year come first, then assessee and premise as doubles.
        /// Because webexception is ref, whatever the caller passes in is replaced at once.
        /// </summary>
        public DataSet GetGST_1RHSNSummary_OutSuplist(int pm_ReturnType, int pm_Month, int pm_Fyear, double pm_AssesseeId, double pm_PremiseId, ref WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            DataSet OutDS = new DataSet();
            do
            {
                try
                {
                    // Called inside the try, so every retried attempt sets up the client again
                    // after a socket failure.
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetGST_1RHSNSummary_OutSup(remoteClient, pm_ReturnType, pm_Month, pm_Fyear, pm_AssesseeId, pm_PremiseId, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }
            } while (_result == DialogResult.Retry);

            // Returns an empty DataSet rather than null when the call fails.
            return OutDS;
        }
        #endregion
        #region Update /Edit HSNSummary
        /// <summary>
        /// Follows the same flow as the insert but calls DA_UpdateHSNSummary, sending the same
        /// lstEPC. The rows staged on this instance are therefore what the update sends.
        /// </summary>
        public bool UpdateHSNSummary(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                   
                    binaryformat.DesirializeObjectToByteArray(lstEPC, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_UpdateHSNSummary(remoteClient, ByteData, out  webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        #endregion
        #region IsSavedQtr
        /// <summary>
        /// Returns false both when the server answers false and when the call fails. A false result
        /// alone therefore does not show whether the quarter is unsaved or the check never
        /// completed.
        /// </summary>
        public bool IsSavedQtrly(long AssesseeId, long PremiseId, int Fyear, int MonthId, int Rtype, ref WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_IsSavedQtr(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Rtype, out  webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        #endregion
        #region GetQtrlyData()
        /// <summary>
        /// MonthId is a string here, unlike the int in IsSavedQtrly, and it is passed through
        /// unchanged to DA_GetQtrlyData.
        /// </summary>
        public DataSet GetQtrlyData(long AssesseeId, long PremiseId, int Fyear, string MonthId, int Rtype, ref WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            DataSet OutDS = new DataSet();
            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetQtrlyData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Rtype, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }
            } while (_result == DialogResult.Retry);

            return OutDS;
        }
        #endregion
        #region GetHSNFromSales_Annual

        /// <summary>
        /// Reads by assessee, premise and year only, with no month. Returns an empty DataSet if the
        /// call fails.
        /// </summary>
        public DataSet GetHSNFromSalesAnnual(long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetHSNFromSales_Annual(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }
            } while (_result == DialogResult.Retry);

            return OutDS;
        }
        #endregion
        #region GetHSNFromPurchase_Annual

        /// <summary>
        /// Same as GetHSNFromSalesAnnual except that it calls DA_GetHSNFromPurchase_Annual.
        /// </summary>
        public DataSet GetHSNFromPurchaseAnnual(long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetHSNFromPurchase_Annual(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }
            } while (_result == DialogResult.Retry);

            return OutDS;
        }
        #endregion
       
       
    }
}
