/*
 * Business-layer object that gathers purchase register and annual-action records as XML child
 * entries in one shared list, then sends them to the data layer or runs lookups over a remote
 * client connection. Callers fill the public data objects and then call the Add methods, each of
 * which turns a data object into an XML node on a child record, resets that data object and
 * appends the record to ListPurchageRegister. InsertPurchageRegister, UpdatePurchaseRegister and
 * the Id overload of DeletePurchaseRegister serialize that shared list and hand it to the data
 * layer. Every database method selects the client database first and releases the remote client
 * after the call. The work sits in a loop that repeats only when the connection handler returns
 * RETRY after a socket failure.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;

using System.IO;
using System.Windows.Forms;
using System.Net.Sockets;

namespace GSTBLL
{
    /// <summary>
    /// Description: This class is used to handle Purchase Register Master transactions
    /// </summary>
    public partial class GST_PurchageRegisterMaster_BLL : bll_UtilFunction
    {
        #region Private Memebers

        /// <summary>
        /// The methods below have out or ref parameters named webexception, which hide this field
        /// inside them, so their error details reach the caller through the parameter and not
        /// through this field.
        /// </summary>
        BrasatiaException.BrasatiaException webexception;

        /// <summary>
        /// Shared by every retry loop in the class: a SocketException stores the connection
        /// handler's answer here, and the do-while condition reads it to decide whether the
        /// database call runs again. Because it is a field, the last answer stays set after a
        /// method returns.
        /// </summary>
        System.Windows.Forms.DialogResult _Result;

        /// <summary>
        /// Note: This list is used to store XML object of Gross total Records, 
        /// End record row and each item which has to be add or delete in GSTR2 datbase
        /// </summary>
        List<EntityPChild> ListPurchageRegister;

        /// <summary>
        /// Note: This Object is used to store XML object of Purchace Register gross total Record row
        /// </summary>
        EntityPChild _PurchaseRegisterMasterRecord;

        /// <summary>
        /// Holds the XML node built by AddGST_PurchageRegisterMaster2 until
        /// AddPurchageRegisterRecord2 appends it to ListPurchageRegister and swaps in a fresh
        /// child.
        /// </summary>
        EntityPChild _ItemwisePurchageRegisterRecord;

        /// <summary>
        /// Record holder used only by AddAnnualAction, which fills it from DataGST_2AnnualAction,
        /// appends it to the list and replaces it with a new child.
        /// </summary>
        EntityPChild _EndPurchageRegisterRecord;

        /// <summary>
        /// Record holder paired with DataGST_4AnnualAction in AddAnnualAction4.
        /// </summary>
        EntityPChild _EndPurchageRegisterRecord4;

        #endregion

        #region Public Members

        /// <summary>
        /// Note:  This Obeject is used to handle Gross total record of Purchase Register
        /// </summary>
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster;

        /// <summary>
        /// Note:  This Obeject is used to handle value list of Purchase Register
        /// </summary>
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister;

        /// <summary>
        /// Note:  This Obeject is used to handle gross total record of Purchase Register
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2purchaseregistermaster;

        /// <summary>
        /// Note:  This Obeject is used to handle value list of Purchase Register
        /// </summary>
        public GST_2itemwisepurchaseregister DataGST_2itemwisepurchaseregister;

        /// <summary>
        /// Data object read by AddAnnualAction. After each node is built it is replaced by the
        /// result of DataProcess.NullToZero3, so values set for one record do not carry into the
        /// next.
        /// </summary>
        public GST_2AnnualAction DataGST_2AnnualAction;
        /// <summary>
        /// Data object read by AddAnnualActionPAN and replaced by DataProcess.NullToZeroPAN once
        /// its node is built.
        /// </summary>
        public GST_2AnnualactionsPAN DataGST_2AnnualactionsPAN;

        /// <summary>
        /// Data object read by AddAnnualAction4 and replaced by DataProcess.NullToZero4 after use.
        /// </summary>
        public GST_4AnnualAction DataGST_4AnnualAction;
        /// <summary>
        /// Record holder that AddAnnualActionPAN fills from DataGST_2AnnualactionsPAN, appends to
        /// the list and then replaces with a new child.
        /// </summary>
        EntityPChild _EndPurchageRegisterRecord4_PAN;


        /// <summary>
        /// Data object read by AddAnnualActionIMPG and replaced by DataProcess.NullToZeroIMPG after
        /// each node is built.
        /// </summary>
        public GST_2AnnualActionIMPG DataGST_2AnnualActionIMPG;
        /// <summary>
        /// Record holder that AddAnnualActionIMPG fills from DataGST_2AnnualActionIMPG, appends and
        /// then replaces.
        /// </summary>
        EntityPChild _EndPurchageRegisterRecord4_IMPG;
        #endregion


        #region Constructor

        /// <summary>
        /// Creates the list, every record holder and every data object up front, so any Add method
        /// or save method can run at once without first creating these fields. The list starts
        /// empty.
        /// </summary>
        public GST_PurchageRegisterMaster_BLL()
        {
            // The single list that every Add method appends to and that the insert, update and
            // delete-by-Id methods serialize as their payload.
            ListPurchageRegister = new List<EntityPChild>();
            _PurchaseRegisterMasterRecord = new EntityPChild();
            _ItemwisePurchageRegisterRecord = new EntityPChild();
            _EndPurchageRegisterRecord = new EntityPChild();
            // Each public data object gets an initial instance here, and the Add methods read that
            // instance until they replace it with the one DataProcess returns.
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();

            DataGST_2purchaseregistermaster = new GST_2purchaseregistermaster();
            DataGST_2itemwisepurchaseregister = new GST_2itemwisepurchaseregister();
            DataGST_2AnnualAction = new GST_2AnnualAction();
            DataGST_2AnnualactionsPAN = new GST_2AnnualactionsPAN();
            // The annual-action record holders and their data objects are created in pairs, so
            // each Add method finds both ready on its first call.
            _EndPurchageRegisterRecord4 = new EntityPChild();

            DataGST_4AnnualAction = new GST_4AnnualAction();
            _EndPurchageRegisterRecord4_PAN = new EntityPChild();

            DataGST_2AnnualActionIMPG = new GST_2AnnualActionIMPG();
            _EndPurchageRegisterRecord4_IMPG = new EntityPChild();
        }
        #endregion


        #region Public Methods

        /// <summary>
        /// Builds the XML node for the gross total record from DataGST_PurchageRegisterMaster into
        /// _PurchaseRegisterMasterRecord, then replaces the data object with the one
        /// DataProcess.NullToZero returns. It must run before AddGST_ItemwisePurchageRegister,
        /// which adds values to the node this call creates. The record reaches the list only
        /// through a later AddPurchageRegisterRecord or AddItemToParent.
        /// </summary>
        public void AddGST_PurchageRegisterMaster()
        {
            // The node is stored on _PurchaseRegisterMasterRecord, and later item calls keep
            // adding to this same node until the record is appended and the holder replaced.
            DataProcess.CreateXMLNode_Item(_PurchaseRegisterMasterRecord, DataGST_PurchageRegisterMaster);
            DataGST_PurchageRegisterMaster = DataProcess.NullToZero();
        }

        /// <summary>
        /// Adds the item-wise values to the node already held by _PurchaseRegisterMasterRecord
        /// instead of creating a new record. It then resets DataGST_ItemwisePurchageRegister
        /// through Null_To_Empty_ItemwisePurchageRegister, so the next item starts from the
        /// returned object.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {
            DataProcess.AddValuesToNode(_PurchaseRegisterMasterRecord.Get_XMLNode_Item(), DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = DataProcess.Null_To_Empty_ItemwisePurchageRegister();
        }

        /// <summary>
        /// Builds a node from the item-wise data object into _PurchaseRegisterMasterRecord, resets
        /// that data object, appends the record to ListPurchageRegister and starts a fresh child
        /// record. Because the holder is replaced after appending, later Add calls cannot change
        /// the entry already in the list through this field.
        /// </summary>
        public void AddItemToParent()
        {
            DataProcess.CreateXMLNode_Item(_PurchaseRegisterMasterRecord, DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = DataProcess.Null_To_Empty_ItemwisePurchageRegister();
            // The order matters here: the list keeps the filled record, and only then does the
            // field receive a new blank child.
            Util.AddItemToList(ListPurchageRegister, _PurchaseRegisterMasterRecord);
            _PurchaseRegisterMasterRecord = DataProcess.CreateNewChild();
        }


       /// <summary>
       /// Second-series counterpart of AddGST_PurchageRegisterMaster. The node comes from
       /// DataGST_2purchaseregistermaster and is stored in _ItemwisePurchageRegisterRecord, which
       /// AddPurchageRegisterRecord2 later appends.
       /// </summary>
       public void AddGST_PurchageRegisterMaster2()
        {
            DataProcess.CreateXMLNode_Item(_ItemwisePurchageRegisterRecord, DataGST_2purchaseregistermaster);
            DataGST_2purchaseregistermaster = DataProcess.NullToZero2();
        }

        /// <summary>
        /// Adds values from DataGST_2itemwisepurchaseregister to the node of
        /// _PurchaseRegisterMasterRecord, not to _ItemwisePurchageRegisterRecord, and then resets
        /// that data object through Null_To_Empty_ItemwisePurchageRegister2.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister2()
        {
            DataProcess.AddValuesToNode(_PurchaseRegisterMasterRecord.Get_XMLNode_Item(), DataGST_2itemwisepurchaseregister);
            DataGST_2itemwisepurchaseregister = DataProcess.Null_To_Empty_ItemwisePurchageRegister2();
        }

        /// <summary>
        /// Appends the current gross total record and replaces the holder with a new child, so a
        /// following AddGST_PurchageRegisterMaster call builds a separate record.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            Util.AddItemToList(ListPurchageRegister, _PurchaseRegisterMasterRecord);
            _PurchaseRegisterMasterRecord = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Appends the record built by AddGST_PurchageRegisterMaster2 and replaces its holder with
        /// a new child.
        /// </summary>
        public void AddPurchageRegisterRecord2()
        {
            Util.AddItemToList(ListPurchageRegister, _ItemwisePurchageRegisterRecord);
            _ItemwisePurchageRegisterRecord = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Each annual-action method below runs the whole cycle in one call: build the node from
        /// its data object, reset the data object, append the record to ListPurchageRegister and
        /// replace the record holder. Calling one twice therefore adds two separate entries to the
        /// list.
        /// </summary>
        public void AddAnnualAction()
        {
            DataProcess.CreateXMLNode_Item(_EndPurchageRegisterRecord, DataGST_2AnnualAction);
            DataGST_2AnnualAction = DataProcess.NullToZero3();
            Util.AddItemToList(ListPurchageRegister, _EndPurchageRegisterRecord);
            _EndPurchageRegisterRecord = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Same cycle as AddAnnualAction, using DataGST_4AnnualAction, NullToZero4 and
        /// _EndPurchageRegisterRecord4.
        /// </summary>
        public void AddAnnualAction4()
        {
            DataProcess.CreateXMLNode_Item(_EndPurchageRegisterRecord4, DataGST_4AnnualAction);
            DataGST_4AnnualAction = DataProcess.NullToZero4();
            Util.AddItemToList(ListPurchageRegister, _EndPurchageRegisterRecord4);
            _EndPurchageRegisterRecord4 = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Same cycle for the IMPG data object and its own record holder.
        /// </summary>
        public void AddAnnualActionIMPG()
        {
            DataProcess.CreateXMLNode_Item(_EndPurchageRegisterRecord4_IMPG, DataGST_2AnnualActionIMPG);
            DataGST_2AnnualActionIMPG = DataProcess.NullToZeroIMPG();
            Util.AddItemToList(ListPurchageRegister, _EndPurchageRegisterRecord4_IMPG);
            _EndPurchageRegisterRecord4_IMPG = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Same cycle for the PAN data object, whose record holder is
        /// _EndPurchageRegisterRecord4_PAN.
        /// </summary>
        public void AddAnnualActionPAN()
        {
            DataProcess.CreateXMLNode_Item(_EndPurchageRegisterRecord4_PAN, DataGST_2AnnualactionsPAN);
            DataGST_2AnnualactionsPAN = DataProcess.NullToZeroPAN();
            Util.AddItemToList(ListPurchageRegister, _EndPurchageRegisterRecord4_PAN);
            _EndPurchageRegisterRecord4_PAN = DataProcess.CreateNewChild();
        }

        /// <summary>
        /// Sends ListPurchageRegister to the data layer in one of two ways, chosen by the product
        /// name of the running assembly, and returns the data layer's result. The list is only
        /// read, not cleared, so its records stay in it after the call.
        /// </summary>
        public bool InsertPurchageRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // Starting result. It is replaced only when a data-layer save call returns, so an
            // exception raised before that leaves this value as the return.
            bool blnReturn = ReturnCode.intFalse == ReturnCode.intOne;
            // A fresh exception object is assigned first, so the out parameter is set on every
            // path, including when an exception is caught.
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            // The try block reruns only when a SocketException leads the connection handler to
            // return RETRY. Success and every other exception end at the break.
            do
            {
                try
                {
                    // Chooses batch sending when the assembly product name contains the configured
                    // text read through Utility.GetString; otherwise the whole list is sent in one
                    // call.
                    if (GSTUtility.AssemblyInfo.AssemblyProduct.Contains(Utility.GetString("Brasatia_FDD_Products")))
                    {
                        // Selects the client database once, for all the batches that follow.
                        blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                        #region "process for FDD Client"
                        // Offset of the first record in the next batch; it grows by the size of
                        // each batch sent. These locals are declared inside the try, so a retry
                        // restarts the batches from offset zero.
                        int intMCountTotal = ReturnCode.intZero;
                        int intMaxRows = ReturnCode.intZero;
                        // Largest number of records sent in one batch.
                        int intMTotalRows = ReturnCode.intFive;

                        // Number of loop passes: the integer quotient plus one. If the batch size
                        // is 5 and the list holds 12 records, 12 / 5 = 2, and adding one gives 3
                        // passes. When the count is an exact multiple, such as 10, the last pass
                        // finds nothing left and leaves through the break.
                        int intCountTotalRows = (ListPurchageRegister.Count / intMTotalRows) + ReturnCode.intOne;
                        // One pass per possible batch; intCountRows is the batch number, starting
                        // at zero.
                        for (int intCountRows = ReturnCode.intZero; intCountRows < intCountTotalRows; intCountRows = intCountRows + ReturnCode.intOne)
                        {
                            // Records still unsent after the earlier batches; more than a full
                            // batch left means this pass sends a full one. With a batch size of 5
                            // and 12 records, pass 0 has 12 left and sends 5, and pass 1 has 7
                            // left and sends 5.
                            if (ListPurchageRegister.Count - (intCountRows * intMTotalRows) > intMTotalRows)
                            {
                                intMaxRows = intMTotalRows;
                            }
                            else if (ListPurchageRegister.Count - (intCountRows * intMTotalRows) <= intMTotalRows && ListPurchageRegister.Count - (intCountRows * intMTotalRows) > ReturnCode.intZero)
                            {
                                // Between one record and a full batch remain, so the remainder is
                                // sent: on pass 2 with 12 records, 12 - 10 = 2 are left and 2 are
                                // sent. With none left, for example an empty list on pass 0, the
                                // else branch breaks without calling the data layer, and the
                                // result keeps its starting value.
                                intMaxRows = ListPurchageRegister.Count - (intCountRows * intMTotalRows);
                            }
                            else
                                break;
                            // Serializes the slice that starts at intMCountTotal and holds
                            // intMaxRows records, then saves it. blnReturn is overwritten on each
                            // pass, so the value returned is the result of the last batch sent.
                            blnReturn = DataGSTR2_PurchaseRegister.FDDClientPDSave(remoteClient, Serialize.ConvertPDListToSer(ListPurchageRegister, intMCountTotal, intMaxRows), ref webexception);
                            // Moves the offset past the batch just sent, so the next pass starts
                            // on the following record: 0, then 5, then 10 in the 12-record
                            // example.
                            intMCountTotal = intMCountTotal + intMaxRows;
                        }
                        // Releases the remote client once every batch has been sent.
                        DataProcess.ReleaseObject(remoteClient);
                        #endregion
                    }
                    else
                    {
                        // Non-batch path: the whole list becomes one byte array before the
                        // database is selected, and CDPDSave receives it in a single call.
                        Byte[] data = XmlOperation.RetuenByteData(ListPurchageRegister);
                        blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                        // blnReturn takes CDPDSave's result directly, and the webexception passed
                        // by ref can carry details back to the caller.
                        blnReturn = DataGSTR2_PurchaseRegister.CDPDSave(remoteClient, data, ref webexception);
                        DataProcess.ReleaseObject(remoteClient);
                    }
                }
                catch (SocketException ex)
                {
                    // Asks the connection handler how to proceed. RETRY jumps to the loop
                    // condition, which then holds, so the save runs again from the start,
                    // including the product-name check.
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    // Any answer other than RETRY goes to Util.CloseApplication; if control comes
                    // back, the break below ends the loop.
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    // Other exceptions go to HandleException with a message for this operation.
                    // The dialog result does not trigger a retry, and the loop ends at the break.
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while saving purchase register");
                }
                // Reached after success, after a non-socket exception and after a refused retry,
                // so the loop condition is evaluated only through continue.
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnReturn;
        }

        /// <summary>
        /// Serializes the whole ListPurchageRegister into bytes and hands it to UpdateTransactions
        /// in one call. The records must already be in the list through the Add methods, and the
        /// retry handling matches InsertPurchageRegister.
        /// </summary>
        public bool UpdatePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    // The payload is built inside the try, so a retry rebuilds it from the list's
                    // current contents.
                    Byte[] data = XmlOperation.RetuenByteData(ListPurchageRegister);
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    // The data layer's update result is the only value that replaces the starting
                    // blnReturn.
                    blnReturn = DataGSTR2_PurchaseRegister.UpdateTransactions(remoteClient, data, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while updating purchase register");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnReturn;
        }

        /// <summary>
        /// Marks the purchase record with the given Id for deletion, lets the GSTR-3B and GSTR-4
        /// calculators work on this instance, and then sends the list as the delete payload.
        /// </summary>
        public bool DeletePurchaseRegister(Int64 Id, out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    // Prepares DataGST_PurchageRegisterMaster for the record with this Id. This
                    // must come before DeleteRow is set and before the calculators read the
                    // object.
                    DataProcess.PurchaseRecordInitialSetUp(DataGST_PurchageRegisterMaster, Id);
                    // Flags the prepared record as a deletion, which is the state the calculators
                    // below see.
                    DataGST_PurchageRegisterMaster.DeleteRow = ReturnCode.intTrue;
                    // The three calculations receive this BLL instance, so they can reach its
                    // public data objects and Add methods. They run before serialization, so
                    // anything they place in ListPurchageRegister is included in the delete
                    // payload.
                    bllGSTR3b.CalculateGST(this);
                    bllGSTR4_Monthly.CalculateGSTR4_monthly(this);
                    bllGSTR4.CalculateGSTR4(this);
                    // The byte payload is built only after the calculations, from the list as they
                    // leave it.
                    Byte[] data = XmlOperation.RetuenByteData(ListPurchageRegister);
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    // DeleteTransactions receives the payload bytes, and its result becomes the
                    // return value.
                    blnReturn = DataGSTR2_PurchaseRegister.DeleteTransactions(remoteClient, data, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while deleting purchase register");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnReturn;
        }

        /// <summary>
        /// Overload without an Id: it serializes nothing from the list and calls
        /// DeleteTransactionsCons with only the client connection, so the data layer alone decides
        /// what is deleted.
        /// </summary>
        public bool DeletePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    // Only the connection and the exception holder go to the data layer on this
                    // path.
                    blnReturn = DataGSTR2_PurchaseRegister.DeleteTransactionsCons(remoteClient, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while deleting consolidated purchase register");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnReturn;
        }

        /// <summary>
        /// Fetches one invoice's data set through GetPD. ds starts as the DataSet from
        /// DataProcess.CreateNewDataSet, and the caller receives that object when an exception is
        /// caught before the assignment.
        /// </summary>
        public System.Data.DataSet GetInvoiceData(Int64 InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    // InvoiceId is the only key sent, and ds is replaced only if GetPD returns
                    // without throwing.
                    ds = DataGSTR2_PurchaseRegister.GetPD(remoteClient, InvoiceId, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching invoice data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Fetches GSTR-2A invoice data for one assessee, premise, month and financial year,
        /// passing the four keys through unchanged. Retry and error handling follow the same
        /// pattern as the methods above.
        /// </summary>
        public System.Data.DataSet GetInvoiceDatPurcahse2A(Int64 _AsseesseID, Int64 _PremiseID, Int32 _MonthId, Int32 _Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();

            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetInvoiceDatPurcahse2A(remoteClient, _AsseesseID, _PremiseID, _MonthId, _Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching GSTR-2A invoice data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Returns the data layer's answer on whether GSTR-2A invoices exist for the given keys.
        /// The ids arrive as double and are passed on as double. On a caught exception the starting
        /// value is returned.
        /// </summary>
        public bool Check2AInvoiceexist(double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, out BrasatiaException.BrasatiaException webexception)
        {

            bool result = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();

            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    result = DataGSTR2_PurchaseRegister.Check2AInvoiceexist(remoteClient, AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while checking GSTR-2A invoices");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return result;
        }

        /// <summary>
        /// Fetches the invoice list for the period. Unlike GetInvoiceListForApproval, no
        /// null-to-empty conversion is applied, so the caller receives whatever GetInvoiceList
        /// returns.
        /// </summary>
        public System.Data.DataSet GetInvoiceList(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetInvoiceList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching invoice list");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// method to fetch transaction for approval in national level approval
        /// </summary>
        /// <param name="formType">GSTR-1, GSTR-3B, GSTR-7</param>
        public System.Data.DataSet GetInvoiceListForApproval(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            // The incoming webexception is discarded: a new object replaces it before any work, so
            // this ref parameter behaves as an output.
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    // The data-layer result passes through DataProcess.NulltoEmpty before it
                    // replaces ds.
                    ds = DataProcess.NulltoEmpty(DataGSTR2_PurchaseRegister.GetInvoiceListForApproval(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception));
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching invoices for approval");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Fetches settled GSTR-2A invoices with the same filters as GetInvoiceListForApproval, but
        /// without the NulltoEmpty wrapping.
        /// </summary>
        public System.Data.DataSet GetGSTR2ASettledInvoices(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetGSTR2ASettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching settled GSTR-2A invoices");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Returns the parties that have invoices in the period, filtered by the given transaction
        /// type.
        /// </summary>
        public System.Data.DataSet GetPartyWithInvoice(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetPartyWithInvoice(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching parties with invoices");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Like GetPartyWithInvoice but for unmapped parties, with the extra IsISD filter passed
        /// through.
        /// </summary>
        public System.Data.DataSet GetUnMappedPartyWithInvoice(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransactionType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetUnMappedPartyWithInvoice(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching unmapped parties with invoices");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Returns unmapped vendors for the period through GetUnMappedVendors; no transaction-type
        /// filter is passed.
        /// </summary>
        public System.Data.DataSet GetUnMappedParty(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetUnMappedVendors(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching unmapped parties");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Fetches the consolidated invoice list for the filter type and period, wrapped in
        /// NulltoEmpty as in GetInvoiceListForApproval.
        /// </summary>
        public System.Data.DataSet GetDataInvoiceslistCons(int filtertype, Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataProcess.NulltoEmpty(DataGSTR2_PurchaseRegister.GetDataInvoiceslistCons(remoteClient, filtertype, Assesseeid, PremiseId, Fyear, MonthId, ref webexception));
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching consolidated invoice list");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Rate-wise consolidated list for the period. Its error text is the same as
        /// GetDataInvoiceslistCons, so the message alone does not tell the two methods apart.
        /// </summary>
        public System.Data.DataSet GetDataInvoiceslistConsRatewise(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetDataInvoiceslistConsRatewise(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching consolidated invoice list");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Calls GetCFSData on DataGSTR3b_Table3_1, not on the purchase register data class, and
        /// returns its boolean result. On a caught exception the starting value is returned.
        /// </summary>
        public bool GetCFSData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnresult = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    blnresult = DataGSTR3b_Table3_1.GetCFSData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching CFS data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnresult;
        }

        /// <summary>
        /// Same as GetCFSData, but for the SNO data call on DataGSTR3b_Table3_1.
        /// </summary>
        public bool GetSNOData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnresult = ReturnCode.intFalse == ReturnCode.intOne;
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    blnresult = DataGSTR3b_Table3_1.GetSNOData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching SNO data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return blnresult;
        }

        /// <summary>
        /// Fetches annual data for the month range MonthFrom to MonthTo of one financial year
        /// through DataGSTR2_Annual.
        /// </summary>
        public System.Data.DataSet GetGSTR2ADataAnnualy(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthFrom, Int32 MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_Annual.GetAnnualData(remoteClient, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching annual GSTR-2A data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Lists premise names for an assessee; the assessee id is the only key sent.
        /// </summary>
        public System.Data.DataSet GetBLL_PremiseName(Int64 Assesseeid, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_Annual.GetPremiseName(remoteClient, Assesseeid, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching premise names");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Annual fetch with a Module selector passed to GetAnnualDataNew. The module number is
        /// appended to the error text, so the message shows which module failed.
        /// </summary>
        public System.Data.DataSet GetGSTR2ADataAnnualyNew(int Module, Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthFrom, Int32 MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_Annual.GetAnnualDataNew(remoteClient, Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching annual GSTR-2A data - " + Module.ToString());
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Annual IMPG data for a whole financial year, with no month range. Errors use the shared
        /// message GSTMessages.CaptureError3593.
        /// </summary>
        public System.Data.DataSet GetGSTR2ADataAnnualyIMPG(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_Annual.GetAnnualIMPGData(remoteClient, Assesseeid, PremiseId, Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.CaptureError3593);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Same as GetGSTR2ADataAnnualyIMPG, but for GetAnnualIMPGSEZData, with the same error
        /// message.
        /// </summary>
        public System.Data.DataSet GetGSTR2ADataAnnualyIMPGSEZ(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_Annual.GetAnnualIMPGSEZData(remoteClient, Assesseeid, PremiseId, Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.CaptureError3593);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Reads GSTR-3B validation data for one month and state code through
        /// Gstr3BValidationReader.
        /// </summary>
        public System.Data.DataSet GetGSTR3BValidationData(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, string StateCode, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = Gstr3BValidationReader.GetGSTR3BValData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching GSTR-3B validation data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Quarterly variant: MonthId is a string here and is passed unchanged to
        /// Gstr3BQuarterlyValidationReader. It shares its error text with the monthly method.
        /// </summary>
        public System.Data.DataSet GetGSTR3BValidationDataQuarterly(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, string MonthId, string StateCode, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = Gstr3BQuarterlyValidationReader.GetGSTR3BQuarterlyValData(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, StateCode, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching GSTR-3B validation data");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Checks GSTR-2A transactions for a financial year through DataGSTR2A_Imp_Check.
        /// </summary>
        public System.Data.DataSet CheckGSTR2ATrans(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2A_Imp_Check.CheckGSTR2ATrans(remoteClient, Assesseeid, PremiseId, Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.ErrorMessageaboutannualchalan);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Fetches a check data set and, when the table at index ReturnCode.intOne has rows, calls
        /// Check20201Upload with the list from SpaceForDimenssion.IGSTArlist. The method has no
        /// exception parameter, so the upload result and its exception object stay local, and the
        /// caller receives only the data set.
        /// </summary>
        public System.Data.DataSet CheckPurchase202001Data()
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            // Local exception holder for the upload call, created here because the method has no
            // out parameter.
            BrasatiaException.BrasatiaException webexceptionforSent = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2A_Imp_Check.Check202001Data(remoteClient);
                    // The nested checks run from the outermost to the innermost, so a null data
                    // set or an empty table collection skips the upload instead of throwing.
                    if (ds != null)
                    {
                        if (ds.Tables.Count > ReturnCode.intZero)
                        {
                            if (ds.Tables[ReturnCode.intOne] != null)
                            {
                                if (ds.Tables[ReturnCode.intOne].Rows.Count > ReturnCode.intZero)
                                {
                                    // The returned list is cast to ArrayList. The positions of
                                    // several message constants are read from it, and the same
                                    // list is then passed to the upload.
                                    ArrayList arlist = (ArrayList)SpaceForDimenssion.IGSTArlist();
                                    int index_POSDown = arlist.IndexOf(Common.GSTMessages.POS_Down);
                                    int index_GSTR2a = arlist.IndexOf(Common.GSTMessages.GSTR2a);
                                    int index_Sent = arlist.IndexOf(Common.GSTMessages.Invoice_Sent);
                                    int index_Status_Purchase = arlist.IndexOf(Common.GSTMessages.Status_Purchase);
                                    int index_InvoiceCount = arlist.IndexOf(Common.GSTMessages.Invoice_Count);

                                    // The client database is selected again directly before the
                                    // upload call.
                                    bool blnStatus = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                                    // Check20201Upload receives the whole list, and
                                    // webexceptionforSent collects its error details.
                                    bool blnsave = DataGSTR2A_Imp_Check.Check20201Upload(remoteClient, arlist, ref webexceptionforSent);
                                }
                            }
                        }
                    }
                    // The client is released whether or not the upload ran, as long as no
                    // exception occurred.
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.ErrorMessageaboutannualchalan);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }


        /// <summary>
        /// Monthly GSTR-2A check keyed by assessee, premise, year and month.
        /// </summary>
        public System.Data.DataSet CheckGSTR2ATransMonthly(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2A_Imp_Check.CheckGSTR2ATransMonthly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.ErrorMessageaboutannualchalan);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Overload without assessee or premise: it filters only by year, month and form type, and
        /// has its own error text.
        /// </summary>
        public System.Data.DataSet CheckGSTR2ATransMonthly(Int32 Fyear, Int32 MonthId, int formType, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2A_Imp_Check.CheckGSTR2ATransMonthly(remoteClient, Fyear, MonthId, formType, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while checking monthly GSTR-2A transactions");
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// Fetches vendor status for a financial year; errors are reported with
        /// GSTMessages.ErrorcapturingStatus.
        /// </summary>
        public System.Data.DataSet GetVendorStatusData(Int64 AssesseeID, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR2_PurchaseRegister.GetVendorStatus(remoteClient, AssesseeID, PremiseId, Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.ErrorcapturingStatus);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }

        /// <summary>
        /// GSTR-4A counterpart of GetGSTR2ADataAnnualyNew, calling GetAnnualData_4 with the same
        /// module and month-range arguments.
        /// </summary>
        public System.Data.DataSet GetGSTR_4ADataAnnualy(int Module, Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthFrom, Int32 MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR4_Annual.GetAnnualData_4(remoteClient, Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException ex)
                {
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    DialogResult diaresult = HandleException.Handle(this, ex, "Error while fetching annual GSTR-4A data - " + Module.ToString());
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            return ds;
        }




        /// <summary>
        /// Lists the downloaded CDNR months for a financial year. Unlike most methods here, both
        /// catch blocks first show a message built from the exception's InnerException through
        /// ApplExceptionHandler, and only then do the usual handling.
        /// </summary>
        public System.Data.DataSet GetDownloadedCDNRmonthList(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;

            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataGSTR_CDNR.GetDownloadedMonthList(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException SEx)
                {
                    // A socket failure first shows this message under
                    // GSTMessages.dialogtitleerror, and then the connection handler decides
                    // whether to retry.
                    System.Windows.Forms.DialogResult diaresult = ApplExceptionHandler.Handle(DataProcess.ReturnErrorMessage(SEx.InnerException), GSTMessages.dialogtitleerror);
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    // Other exceptions are reported twice: once from the inner exception, and once
                    // through HandleException with the CDNR message.
                    System.Windows.Forms.DialogResult diaresult_Exception = ApplExceptionHandler.Handle(DataProcess.ReturnErrorMessage(ex.InnerException));
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.ExceptionforCDNRInvoiceList);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            // Returns the month list from the data layer, or the starting DataSet if an exception
            // was caught first.
            return ds;
        }

        /// <summary>
        /// Fetches ledger data filtered by the transaction types in AL through
        /// DataLedgerMaster.GetDataByTransType, passing AL through unchanged. Error reporting
        /// follows the two-step pattern of GetDownloadedCDNRmonthList.
        /// </summary>
        public System.Data.DataSet GetDataSet(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, System.Collections.ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            System.Data.DataSet ds = DataProcess.CreateNewDataSet();
            webexception = BrasatiaException.BrasatiaException.Create();
            bool blncurrentdb;
            do
            {
                try
                {
                    blncurrentdb = DBAccessControl.SetCurrentDataBase(remoteClient, ClientDBName);
                    ds = DataLedgerMaster.GetDataByTransType(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, AL, ref webexception);
                    DataProcess.ReleaseObject(remoteClient);
                }
                catch (SocketException SEx)
                {
                    // The socket message uses GSTMessages.gsttext44 as its title, and then the
                    // connection handler decides on a retry.
                    System.Windows.Forms.DialogResult diaresult = ApplExceptionHandler.Handle(DataProcess.ReturnErrorMessage(SEx.InnerException), GSTMessages.gsttext44);
                    _Result = HandleConnection();
                    if (_Result == ConstantHelper.RETRY)
                        continue;
                    Util.CloseApplication(this);
                }
                catch (Exception ex)
                {
                    // A general exception is reported from its inner exception first, and then
                    // through HandleException with GSTMessages.cipcapture.
                    System.Windows.Forms.DialogResult diaresult_Exception = ApplExceptionHandler.Handle(DataProcess.ReturnErrorMessage(ex.InnerException));
                    DialogResult diaresult = HandleException.Handle(this, ex, GSTMessages.cipcapture);
                }
                break;
            }
            while (_Result == ConstantHelper.RETRY);
            // Returns the ledger data set, or the starting DataSet when an exception ended the
            // loop before the assignment.
            return ds;
        }
        #endregion
    }
}
