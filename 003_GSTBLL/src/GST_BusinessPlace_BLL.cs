/*
 * Collects a business place, its nature and unit-mapping child entities into a batch of
 * EntityPChild records and sends that batch, serialized to XML bytes, through BusinessPlace_DALC;
 * it also reads place lists and premise data and updates a delete flag. The Add methods run in
 * order: the parent is set on ObjEPC, children are appended to its ChildEntityList, and
 * AddObjEPC_TolstEPC moves the finished record into lstEPC before InsertBusinessPlace is called.
 * Each database method connects to ClientDBName, calls one DALC method with remoteClient and then
 * closes the connection. On an exception it prompts the user and repeats only while dialog_result
 * is OK.
 */
namespace GSTBLL
{
    using GSTDALC;
    using GSTEntity;
    using GSTUtility;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Net.Sockets;
    using System.Windows.Forms;
    using BrasatiaException;

    public partial class GST_BusinessPlace_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Starts with an empty batch, one blank record and one blank entity of each kind, so the
        /// public Data fields can be filled before any Add call.
        /// </summary>
        public GST_BusinessPlace_BLL() {
            this.lstEPC = new List<EntityPChild>();
            this.ObjEPC = new EntityPChild();
            this.DataEntGST_BusinessPlace = new GST_BusinessPlace();
            this.DataEntGST_BussinessNature = new GST_BussinessNature();
            this.DataEntGST_UnitAdditionalMap = new GST_UnitAdditionalMap();
        }

        /// <summary>
        /// Hands the filled business place entity and the current record to
        /// GlobalFun.Populate_Object_From_UI, then gives the field a new blank entity so later UI
        /// edits go to a fresh object.
        /// </summary>
        public void AddDataEntGST_BusinessPlace_ToObjEPC_Parent() {
            GlobalFun.Populate_Object_From_UI(this.ObjEPC, this.DataEntGST_BusinessPlace);
            this.DataEntGST_BusinessPlace = new GST_BusinessPlace();
        }

        /// <summary>
        /// Appends the nature entity to the current record's ChildEntityList; call it after the
        /// parent is set and before AddObjEPC_TolstEPC, which replaces ObjEPC.
        /// </summary>
        public void AddDataEntGST_BussinessNature_ToObjEPC_Child() {
            GlobalFun.MyAddItem(this.ObjEPC.ChildEntityList, this.DataEntGST_BussinessNature);
            this.DataEntGST_BussinessNature = new GST_BussinessNature();
        }

        /// <summary>
        /// Uses the same child list as the nature entities, so both kinds sit together under one
        /// record in the order they were added.
        /// </summary>
        public void AddDataEntGST_UnitAdditionalMap_ToObjEPC_Child() {
            GlobalFun.MyAddItem(this.ObjEPC.ChildEntityList, this.DataEntGST_UnitAdditionalMap);
            this.DataEntGST_UnitAdditionalMap = new GST_UnitAdditionalMap();
        }

        /// <summary>
        /// Closes the current record: it joins the batch and ObjEPC becomes a new empty
        /// EntityPChild, so the next Add calls build a separate record.
        /// </summary>
        public void AddObjEPC_TolstEPC() {
            GlobalFun.MyAddItem(this.lstEPC, this.ObjEPC);
            this.ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Returns true only when the DALC insert reports success; the out exception starts as a
        /// new BrasatiaException and is replaced by the DALC's own value once that call is reached.
        /// </summary>
        public bool InsertBusinessPlace(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Serialization runs before the connection opens, so a failure here goes to
                    // the general exception branch without a connection attempt.
                    byte[] XmlController = GlobalFun.XMLSerialization(this.lstEPC);
                    this.Connect(ClientDBName);
                    flag = new BusinessPlace_DALC().AddBusinessPlace(this.remoteClient, XmlController, out webexception);
                    // Clearing only on success keeps the batch for another attempt after a failed
                    // insert.
                    if (flag)
                    {
                        this.lstEPC.Clear();
                    }
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // An OK answer to Communication_Error_Exit becomes None, so the loop condition
                    // fails and flag is returned as it stands, false unless the DALC call had
                    // already returned true.
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        // For any other answer Communication_Error_Retry runs, and the loop
                        // repeats only if dialog_result holds OK.
                        this.Communication_Error_Retry();
                    }
                    // In a do-while, continue jumps to the condition check, not straight back to
                    // the top of the body.
                    continue;
                }
                catch (Exception ex)
                {
                    // The returned choice is stored in dialog_result, and that value decides
                    // whether the call is tried again.
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x28f6));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        /// <summary>
        /// Returns null when no attempt completes, because set starts as null and is assigned only
        /// by the DALC call.
        /// </summary>
        public DataSet GetAllBusinessPlaceList(long BusinessVerticalId, out BrasatiaException webexception) {
            DataSet set = null;
            do
            {
                // A new out exception is created on every pass, so an exception thrown before the
                // DALC call leaves a fresh object rather than one from an earlier attempt.
                webexception = new BrasatiaException();
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new BusinessPlace_DALC().GetAllBusinessPlaceList(this.remoteClient, BusinessVerticalId, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x290d));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Follows the same connect, call, close sequence as GetAllBusinessPlaceList, keyed by a
        /// vertical code string instead of an id; null is returned if the loop ends without a
        /// result.
        /// </summary>
        public DataSet GetPremiseDataByBusVirticalCode(string BusVirticalCode, out BrasatiaException webexception) {
            DataSet set = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new BusinessPlace_DALC().GetPremiseDataByBusVirticalCode(this.remoteClient, BusVirticalCode, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2954));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Looks up premise data by unit code; like the other reads, it returns null when the loop
        /// ends without a successful call.
        /// </summary>
        public DataSet GetPremiseDataByUnitCode(string UnitCode, out BrasatiaException webexception) {
            DataSet set = null;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new BusinessPlace_DALC().GetPremiseDataByUnitCode(this.remoteClient, UnitCode, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x291d));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Passes the place id and DelFlag value through unchanged to UpdateBusinessPlaceDelFlag
        /// and returns false if the loop ends before the DALC result is stored.
        /// </summary>
        public bool UpdateDelFlag(long BusinessPlaceId, int DelFlag, out BrasatiaException webexception) {
            bool flag = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    this.Connect(ClientDBName);
                    flag = new BusinessPlace_DALC().UpdateBusinessPlaceDelFlag(this.remoteClient, BusinessPlaceId, DelFlag, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Uses the same resource id as InsertBusinessPlace for its error message.
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x28f6));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        private BrasatiaException exe;
        /// <summary>
        /// Shared by every retry loop in this class; each catch branch assigns it before the loop
        /// condition reads it, so a value left from an earlier call never decides whether a new
        /// call retries.
        /// </summary>
        private DialogResult dialog_result;
        /// <summary>
        /// The record currently being built; AddObjEPC_TolstEPC replaces it, so a reference taken
        /// before that call points at the record already in the batch.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// The batch is cleared after a successful insert, so a second insert on the same instance
        /// does not send the earlier entries again.
        /// </summary>
        private List<EntityPChild> lstEPC;

        /// <summary>
        /// Public entities filled before the matching Add call; each Add call replaces its field
        /// with a blank instance.
        /// </summary>
        public GST_BusinessPlace DataEntGST_BusinessPlace;
        public GST_BussinessNature DataEntGST_BussinessNature;
        public GST_UnitAdditionalMap DataEntGST_UnitAdditionalMap;
    }
}
