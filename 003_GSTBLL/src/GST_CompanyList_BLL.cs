/*
 * Registers a company with its premises and, under each premise, business places, business
 * natures, existing registrations, goods and services and key persons, and saves the whole tree in
 * one call. It also serves lookups on PAN, assessee lists, premise details and assessee usage, and
 * writes the delete flag. Entities are nested from the inside out: each AddDataTo method pushes
 * the current entity into its parent entity's Child collection, then replaces the pushed one with
 * a new instance from the data layer. A company, or a premise on its own, is then wrapped and
 * queued, and Insert serializes the queue and clears it on success. Every database method
 * connects, calls the data layer and releases the connection, offering a retry on socket errors.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using WebtelException;

using GSTEntity;
using System.Data;
using GST_DAL;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// This Class registers the company
    /// with it's premises,nature of bussiness etc.
    /// Here the record is inserted in parent-child Process.
    /// </summary>
    public partial class GST_CompanyList_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Holds the last dialog answer. Each loop continues only while it equals Retry, and
        /// non-socket errors set it to Ignore.
        /// </summary>
        DialogResult dr;

        /// <summary>
        /// The wrapper that receives a company or premise as its parent. It is queued and replaced
        /// in the same call.
        /// </summary>
        EntityPChild llEntityPChild;
        /// <summary>
        /// The queue sent by Insert, emptied only after a successful save.
        /// </summary>
        List<EntityPChild> llEntityPChild_List;

        /// <summary>
        /// The top of the tree. Premises are nested into its Child collection by
        /// AddDataToCompany_Premise.
        /// </summary>
        public GSTEntity.GST_CompanyList DataEnt_CompanyMaster;
        /// <summary>
        /// Collects business places, existing registrations, goods and services and key persons in
        /// its Child collection until it is nested into a company or queued alone.
        /// </summary>
        public GSTEntity.GST_PremiseMaster DataEnt_PremiseMaster;
        /// <summary>
        /// The business place whose Child collection takes business natures. It has to receive its
        /// natures before AddDataToPremise_BussinessPlace moves it into the premise, because that
        /// call replaces this field.
        /// </summary>
        public GSTEntity.GST_BusinessPlace DataEnt_BusinessPlace;
        public GSTEntity.GST_BussinessNature DataEnt_BussinessNature;
        public GSTEntity.GST_ExistingRegistration DataEnt_ExistingRegistration;
        public GSTEntity.GST_PremiseGoodServiceMaster DataEnt_PremiseGoodServiceMaster;
        public GSTEntity.GST_KMP DataEnt_KMP;
        /// <summary>
        /// Constructor Function of the GST_CompanyList_BLL
        /// </summary>
        public GST_CompanyList_BLL()
        {
            llEntityPChild = new EntityPChild();
            llEntityPChild_List = new List<EntityPChild>();

            DataEnt_CompanyMaster = new GST_CompanyList();
            DataEnt_PremiseMaster = new GST_PremiseMaster();
            DataEnt_BusinessPlace = new GST_BusinessPlace();
            DataEnt_BussinessNature = new GST_BussinessNature();
            DataEnt_ExistingRegistration = new GST_ExistingRegistration();
            DataEnt_PremiseGoodServiceMaster = new GST_PremiseGoodServiceMaster();
            DataEnt_KMP = new GST_KMP();
        }

        public void AddDataToPremise_BussinessPlace()
        {
            // Pushes the business place, with any natures already added, into the current premise.
            // The next place starts from a new entity.
            utl.PushDataEntityToChild(DataEnt_PremiseMaster.Child, DataEnt_BusinessPlace);
            DataEnt_BusinessPlace = dlObj.GetGST_BusinessPlaceEntity();
        }
        public void AddDataToPremise_BussinessNature()
        {
            // A nature goes into the business place still being built, not into the premise. For
            // example, a premise with two places of one nature each needs the calls nature, place,
            // nature, place, in that order.
            utl.PushDataEntityToChild(DataEnt_BusinessPlace.Child, DataEnt_BussinessNature);
            DataEnt_BussinessNature = dlObj.GetGST_BussinessNatureEntity();
        }
        public void AddDataToPremise_ExistingRegistration()
        {
            // Existing registrations, goods and services, and key persons below are direct
            // children of the premise. Each of these methods replaces its entity so the next row
            // is filled separately.
            utl.PushDataEntityToChild(DataEnt_PremiseMaster.Child, DataEnt_ExistingRegistration);
            DataEnt_ExistingRegistration = dlObj.GetGST_ExistingRegistrationEntity();

        }
        public void AddDataToPremise_PremiseGoodServiceMaster()
        {
            utl.PushDataEntityToChild(DataEnt_PremiseMaster.Child, DataEnt_PremiseGoodServiceMaster);
            DataEnt_PremiseGoodServiceMaster = dlObj.GetGST_PremiseGoodServiceMasterEntity();

        }
        public void AddDataToPremise_KMP()
        {
            utl.PushDataEntityToChild(DataEnt_PremiseMaster.Child, DataEnt_KMP);
            DataEnt_KMP = dlObj.GetGST_KMPEntity();

        }
        public void AddDataToCompany_Premise()
        {
            // Moves the premise, with all children added so far, into the company and starts a new
            // premise. Every child of a premise must therefore be added before this call.
            utl.PushDataEntityToChild(DataEnt_CompanyMaster.Child, DataEnt_PremiseMaster);
            DataEnt_PremiseMaster = dlObj.GetGST_PremiseMasterEntity();
        }
        public void AddDataToPremiseOnly() { 

            // Queues a premise on its own as the parent of the wrapper, with no company around it.
            // Both the premise and the wrapper are then replaced.
            utl.PushDataEntityToParent(llEntityPChild, DataEnt_PremiseMaster);
             llEntityPChild_List.Add(llEntityPChild);
             DataEnt_PremiseMaster = dlObj.GetGST_PremiseMasterEntity();
              llEntityPChild = dlObj.getParentChildEntity();     
        }
        public void AddDataToMasterList_Company()
        {
            // The last step for a company: wraps it and queues the wrapper, then points both the
            // company and the wrapper fields at new objects from the data layer for the next
            // company.
            utl.PushDataEntityToParent(llEntityPChild, DataEnt_CompanyMaster);
            llEntityPChild_List.Add(llEntityPChild);
            DataEnt_CompanyMaster = dlObj.GetGST_CompanyMasterEntity();
            llEntityPChild = dlObj.getParentChildEntity();
        }

        #region "Insert"
        /// <summary>
        /// This funtion is used to insert or update the company data.
        /// </summary>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                // Reset on each pass, so the out value reflects only the last attempt.
                webexception = utl.GetNewException();
                try
                {
                    byte[] ByteArray;
                    // Serializes every queued company and premise so they are saved in one data
                    // layer call.
                    ByteArray = utl.GetByteArrayFromObject(llEntityPChild_List);
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    result = dlObj.AddUpdateCompany(remoteClient, ByteArray, out webexception);
                    if (result)
                    {
                        // Cleared only on success. After a failure the same wrappers are sent
                        // again by the next Insert.
                        llEntityPChild_List.Clear();
                    }
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    // On a dropped socket, No becomes Ignore and the method returns result as it
                    // stands. Any other answer rolls back first, and the attempt repeats only on
                    // Retry.
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    // Other errors are shown with the insert message and end the loop. result
                    // keeps any value the data layer had already returned.
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.InsertSarvice);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }
        #endregion
        /// <summary>
        /// Function Added to check pan exist or not
        /// </summary>
        /// <param name="PanNo"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool IsPanExist(string PanNo, out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Returns the data layer's answer on whether the PAN is already present. It
                    // stays false if no attempt completes.
                    result = dlObj.IsPanExist(remoteClient,PanNo,out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// Checks whether the pan exists and returns the assessee id
        /// </summary>
        /// <param name="PanNo"></param>
        /// <param name="assesseeid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool IsPanExistbackup(string PanNo, ref int assesseeid,out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The same PAN check, except that the data layer also receives assesseeid by
                    // ref to write the matching assessee id.
                    result = dlObj.GetPanExist(remoteClient, PanNo, ref assesseeid, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;

        }
        /// <summary>
        /// Function Added to get Assessee Master List
        /// </summary>
        /// <param name="userID"></param>
        /// <param name="userType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataTable GetAssesseeList(long userID, int userType, out WebtelException.WebtelException webexception)
        {
            DataTable dt = null;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Filters the assessee list by user id and user type. Returns null if no
                    // attempt completes.
                    dt = DataLoadObj.GetAssesseeList(remoteClient, userID, userType, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// Function Added to get Assessee Master List
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataTable GetAssesseeList(out WebtelException.WebtelException webexception)
        {
            DataTable dt = null;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The overload with no filter, which also returns null when every attempt
                    // fails.
                    dt = DataLoadObj.GetAssesseeList(remoteClient, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Gets the assessee list for an assessee id
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataTable GetAssesseeList(double AssesseeId,out WebtelException.WebtelException webexception)
        {
            DataTable dt = null;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Looks up by a single assessee id through the data layer's GetAssesseList.
                    // The id is a double here, while IsAssesseeUsed and UpdateDelFlag take a long.
                    dt = DataLoadObj.GetAssesseList(remoteClient, AssesseeId, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return dt;
        }
        /// <summary>
        /// Gets the premise details
        /// </summary>
        /// <param name="AsseesseID"></param>
        /// <param name="PremiseID"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetPremiseData(Double AsseesseID, Double PremiseID, out WebtelException.WebtelException webexception)
        {
            // Starts from the data layer's AssemblyTable result, which the caller receives instead
            // of null if no attempt succeeds.
            DataSet dt = DataLoadObj.AssemblyTable();
            webexception = utl.GetNewException();
            do
            {
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Replaces that default with the premise detail for the given assessee and
                    // premise ids.
                    dt = DataLoadObj.GetPremiseDetail(remoteClient, AsseesseID, PremiseID, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// Checks whether the assessee is used
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="webexception"></param>
        /// <param name="res"></param>
        /// <returns></returns>
        public bool IsAssesseeUsed(long AssesseeId, out WebtelException.WebtelException webexception, ref string res)
        {
            bool asseseeused = false;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The data layer decides whether the assessee is in use and gets res by ref to
                    // fill. Its bool is returned unchanged.
                    asseseeused = dlObj.IsAssesseeUsed(remoteClient, AssesseeId, out webexception, ref res);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return asseseeused;
        }

        /// <summary>
        /// function to update delflag value of assessee when delete request
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="DelFlag"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool UpdateDelFlag(long AssesseeId, int DelFlag, out WebtelException.WebtelException webexception)
        {
            bool result = false;
            do
            {
                webexception = utl.GetNewException();
                try
                {
                    bool openStatus = DataBase.SetConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // Passes DelFlag through unchanged for the given assessee and returns the data
                    // layer's success flag, which stays false when the call does not complete.
                    result = dlObj.UpdateDelFlag(remoteClient, AssesseeId, DelFlag, out webexception);
                    DataBase.ReleaseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    dr = utl.RetryInsertEntry(this);
                    if (dr == DialogResult.No)
                    {
                        dr = DialogResult.Ignore;
                    }
                    else
                    {
                        db.Rollback(remoteClient);
                    }
                }
                catch (Exception ex)
                {
                    // Errors here are reported with the select-service message, like the lookups
                    // above, and are not retried.
                    DialogResult d = utl.ShowExceptionBox(this, ex, StringAlreadyUse.SelectService);
                    dr = DialogResult.Ignore;
                }
            } while (dr == DialogResult.Retry);
            return result;
        }
    }
}
