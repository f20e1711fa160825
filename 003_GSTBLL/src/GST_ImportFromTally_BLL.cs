/*
 * Saves, reads and deletes Tally import data through DALC_GST_ImportFromTally. Records are built
 * in two steps: AddGST_ImportFromTally copies the public DataGST_ImportFromTally into the private
 * ObjEPC, and AddImportFromTallyRecord appends ObjEPC to ImportFromTallyList.
 * InsertImportFromTallyRegister then sends that whole list as one compressed buffer. Each database
 * method opens a connection, makes one data-layer call and closes it. Each call runs inside the
 * same loop, which repeats only when the user picks Retry after a socket failure.
 */
#region Using Directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using GSTUtility;

#endregion

namespace GSTBLL
{
    public partial class GST_ImportFromTally_BLL : bll_UtilFunction
    {
        #region Fields (5) 

        private BrasatiaException.BrasatiaException dbException;
        private DialogResult dbDialogResult;
        /// <summary>
        /// Public, so a caller can read or fill the batch directly. InsertImportFromTallyRegister
        /// does not clear it, so records stay here after a save.
        /// </summary>
        public List<EntityPChild> ImportFromTallyList;
        /// <summary>
        /// Private, so it can only be filled through AddGST_ImportFromTally and queued through
        /// AddImportFromTallyRecord.
        /// </summary>
        private EntityPChild ObjEPC;
        public GST_TallyImportSettingMas DataGST_ImportFromTally;

        #endregion Fields 

        #region Constructors (1) 

        public GST_ImportFromTally_BLL()
        {
            ImportFromTallyList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_ImportFromTally = new GST_TallyImportSettingMas();
        }

        #endregion Constructors 

        #region Methods (5) 

        // Public Methods (5) 

        public void AddGST_ImportFromTally()
        {
            BLLDataProvider.SetDataInEntity(ObjEPC, this.DataGST_ImportFromTally);
            // The data object is reset after the copy, so the next record starts from an empty
            // instance from the data layer.
            DataGST_ImportFromTally = dalc.GetEmptyGST_ImportFromTally();
        }

        public void AddImportFromTallyRecord()
        {
            GenFunc.AddObjectToCollection<EntityPChild>(ImportFromTallyList, ObjEPC);
            // A new ObjEPC is taken so the next record is built in a separate object from the one
            // just queued.
            ObjEPC = dalc.GetEmptyEntityPChild();
        }

        public bool InsertImportFromTallyRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool IsInserted = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    #region Actual Code

                    // The list is compressed before connecting, so an error while building the
                    // buffer is reported through the general catch before any connection is
                    // opened.
                    Byte[] byBufferObjects = GenFunc.CompressToBuffer(ImportFromTallyList);

                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the InsertImportFromTallyRegister function
                    // IsInserted stays false if this call throws. webexception is passed by ref,
                    // so the data layer can replace the Default value set above.
                    IsInserted = DALC_GST_ImportFromTally.InsertImportFromTallyRegister(remoteClient, byBufferObjects, ref webexception);
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "InsertImportFromTallyRegister" + MessageConstants.ERROR_CLASSNAME + "GST_ImportFromTally" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    // Setting None makes the loop test fail. A general error is shown once, never
                    // retried, and the method returns false.
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return IsInserted;
        }

        public DataSet GetImportFromTallyData(double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starting from an empty DataSet means a failed or abandoned call returns that empty
            // set rather than null.
            DataSet dbsResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    #region Actual Code
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the GetImportFromTallyData function
                    // AssesseeId and PremiseId are passed unchanged. No check is made here on
                    // their values.
                    dbsResult = DALC_GST_ImportFromTally.GetImportFromTallyData(remoteClient, AssesseeId, PremiseId, ref webexception);
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    // continue goes to the loop test, so Retry repeats the connect and query. Any
                    // other answer returns the empty DataSet.
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetImportFromTallyData" + MessageConstants.ERROR_CLASSNAME + "GST_ImportFromTally" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return dbsResult;
        }

        public bool DeleteImportdata(long AssesseeId, long Premiseid, int Fyear, int Monthid, ArrayList DelQuery, out BrasatiaException.BrasatiaException webexception)
        {
            bool IsDeleted = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    #region Actual Code
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the DeleteImportdata function
                    // DelQuery and the four filter values go to the data layer as given. This
                    // method neither builds nor inspects them.
                    IsDeleted = DALC_GST_ImportFromTally.DeleteImportdata(remoteClient, AssesseeId, Premiseid, Fyear, Monthid, DelQuery, ref webexception);
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    // After the dialog, Retry runs the call again; otherwise the method returns
                    // the initial false.
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "DeleteImportdata" + MessageConstants.ERROR_CLASSNAME + "GST_ImportFromTally" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            // True only when the data-layer call returned true without throwing.
            return IsDeleted;
        }

        #endregion Methods 
    }
}
