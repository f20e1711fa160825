/*
 * Wraps the data-layer calls for party and vendor master records and returns DataSets, flags or
 * counts to the forms that use this class. Records to save are first gathered on the instance.
 * Vendor rows go through VendorMaster_ADD into NewVendorMaster_List. Party data is copied from the
 * public Data* entities into _objEntityP, which AddPartyMasterRecord moves into
 * _objEntityPChildList, and the insert and update methods then serialize a whole list with
 * GLOBALSERIALIZER and send it in one call. Inside the retry loops, each call that takes
 * remoteClient is preceded by gstBLLUtil.CheckDBName and followed by DisposeDataBase, and the
 * continueResult field, which all the loops read, decides whether a failed call is tried again.
 */
using System.Collections;
using System.Data;
using System.Net.Sockets;
using System.Collections.Generic;
using System;
using GSTDALC;

namespace GSTBLL
{
    public partial class PartyMaster_BLL : bll_UtilFunction
    {
        #region VariableDeclaration

        private BrasatiaException.BrasatiaException objBrasatiaException;
        /// <summary>
        /// Shared by all the retry loops and kept between calls on the same instance. It starts as
        /// the DialogResult default, None, and only the SocketException handlers write to it: they
        /// store the answer from MessageConnectionLost, or No when that answer was Yes. A loop
        /// repeats only while this field holds Retry. So a Retry stored during one method's failure
        /// is still there when a later method on the same instance meets a non-socket exception,
        /// and that later loop then repeats too.
        /// </summary>
        private System.Windows.Forms.DialogResult continueResult;
        /// <summary>
        /// Party child entities waiting to be sent. AddPartyMasterRecord appends to this list, and
        /// InsertParty, UpdatePartyMaster and the AllCategory branch of InsertPartyMaster serialize
        /// all of it. Nothing in this class removes entries, so children queued before an earlier
        /// send go out again in any later send from the same instance.
        /// </summary>
        private List<GSTEntity.EntityPChild> _objEntityPChildList = new List<GSTEntity.EntityPChild>();
        /// <summary>
        /// The child entity being assembled for the next queued record. The AddGST_* methods hand
        /// it to CopyProperty together with one of the public Data* entities. AddPartyMasterRecord
        /// queues this object and replaces it, so all the copies for one record must happen before
        /// that call.
        /// </summary>
        private GSTEntity.EntityPChild _objEntityP = new GSTEntity.EntityPChild();

        /// <summary>
        /// The caller fills these entities with one record's values before calling the matching
        /// AddGST_* method. Each Add method assigns a new instance afterwards, so a caller that
        /// kept a reference to the old object is no longer editing what this class reads.
        /// </summary>
        public GSTEntity.GST_PartyMaster DataGST_PartyMaster;
        public GSTEntity.gst_VendorMaster DataGST_VendorMaster;
        public GSTEntity.gst_vendorGSTINMaster DataGST_VendorGSTINMaster;
        public GSTEntity.gst_VendorUnitMaster DataGST_VendorUNITMaster;
        /// <summary>
        /// Untyped list filled by AddNewGST_VendorMaster through VendorMaster_ADD and serialized
        /// whole by InsertVendorMaster. It is also the list that gets sent when InsertPartyMaster
        /// takes its non-AllCategory branch.
        /// </summary>
        public ArrayList NewVendorMaster_List;


        #endregion
        #region Constructor
        /// <summary>
        /// Creates the four Data* entities and the vendor list so callers can set properties
        /// straight away. The child list and _objEntityP come from their field initializers, which
        /// run before this body.
        /// </summary>
        public PartyMaster_BLL()
        {
            DataGST_PartyMaster = new GSTEntity.GST_PartyMaster();
            DataGST_VendorMaster = new GSTEntity.gst_VendorMaster();
            DataGST_VendorGSTINMaster = new GSTEntity.gst_vendorGSTINMaster();
            DataGST_VendorUNITMaster = new GSTEntity.gst_VendorUnitMaster();
            NewVendorMaster_List = new ArrayList();
        }
        #endregion

        #region FUNCTION
        #region Vendor_Master

        /// <summary>
        /// Passes NewVendorMaster_List and the current DataGST_VendorMaster to VendorMaster_ADD. It
        /// then swaps in a blank entity so the next vendor starts from default values instead of
        /// carrying over the fields just added.
        /// </summary>
        public void AddNewGST_VendorMaster()
        {
            int intRes = VendorMaster_ADD(NewVendorMaster_List, DataGST_VendorMaster);
            DataGST_VendorMaster = new GSTEntity.gst_VendorMaster();
        }

        /// <summary>
        /// Serializes the queued vendor rows into one byte array, sends it through Vendor_Update
        /// and returns that flag. The do-while here is the pattern the other remote methods share.
        /// A normal return breaks out of the loop. A SocketException shows MessageConnectionLost,
        /// and the loop repeats only when the answer is Retry. Any other exception is shown through
        /// MessageException and repeats only if continueResult already held Retry. Leaving the loop
        /// through a handler returns false, and webexception keeps whatever the data layer put in
        /// it before the failure.
        /// </summary>
        public bool InsertVendorMaster(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            // Created before the loop so the out parameter is assigned on every path, including
            // when the first attempt fails before the data layer is reached.
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // The whole list goes out, including rows added before an earlier successful
                    // call, since NewVendorMaster_List is not cleared here.
                    byte[] _ByteArray = GLOBALSERIALIZER.ContentListSerializer(NewVendorMaster_List);
                    // CheckDBName is called first and DisposeDataBase last, both on remoteClient.
                    // Both sit inside the try, so when Vendor_Update throws, DisposeDataBase is
                    // not reached on that pass, and the next pass, if there is one, starts again
                    // with CheckDBName.
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = Vendor_Update(remoteClient, _ByteArray, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    // Example: the connection drops and the user answers Retry. Retry is not Yes,
                    // so CloseConnectionForm runs, continueResult stays Retry, and the while test
                    // starts another pass. Answering Yes stores No instead, the test fails, and
                    // the method returns false. Any other answer also ends the loop, after
                    // CloseConnectionForm has run.
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    // In a do-while, continue jumps to the while condition rather than to the top
                    // of the body, so the decision to retry rests on continueResult alone.
                    continue;
                }
                catch (Exception e)
                {
                    // The dialog's answer is kept in a local and not copied to continueResult, so
                    // this handler by itself never asks for a retry. MessageException receives the
                    // exception and the string that MobjQry.GetQuery returns for the given number.
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(30921));
                    continue;
                }
                // Reached only when the try body finished without throwing. It leaves the loop
                // whatever continueResult holds.
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Hands _objEntityP and DataGST_PartyMaster to CopyProperty, then replaces
        /// DataGST_PartyMaster with a blank instance. The vendor, GSTIN and unit methods below
        /// follow the same two steps with their own entity. Several of them can be applied to the
        /// same _objEntityP before AddPartyMasterRecord queues it.
        /// </summary>
        public void AddGST_PartyMaster()
        {
            CopyProperty(_objEntityP, DataGST_PartyMaster);
            DataGST_PartyMaster = new GSTEntity.GST_PartyMaster();
        }
        public void AddGST_VendorMaster()
        {
            CopyProperty(_objEntityP, DataGST_VendorMaster);
            DataGST_VendorMaster = new GSTEntity.gst_VendorMaster();
        }
        /// <summary>
        /// The same two steps for the gst_vendorGSTINMaster entity. Its values must be set again on
        /// the new instance before the next record's copy.
        /// </summary>
        public void AddGST_VendorGSTINMaster()
        {
            CopyProperty(_objEntityP, DataGST_VendorGSTINMaster);
            DataGST_VendorGSTINMaster = new GSTEntity.gst_vendorGSTINMaster();
        }
        public void AddGST_VendorUNITMaster()
        {
            CopyProperty(_objEntityP, DataGST_VendorUNITMaster);
            DataGST_VendorUNITMaster = new GSTEntity.gst_VendorUnitMaster();
        }

        /// <summary>
        /// Queues the child assembled so far and starts a new one. The list holds a reference to
        /// the queued object, and because _objEntityP then points at a new instance, later AddGST_*
        /// calls work on the new child. Example: two parties, each built with AddGST_PartyMaster
        /// and AddGST_VendorGSTINMaster followed by this call, leave two children in the queue for
        /// InsertParty or UpdatePartyMaster. Calling this with no AddGST_* step first queues a
        /// child that nothing has been copied into.
        /// </summary>
        public void AddPartyMasterRecord()
        {
            _objEntityPChildList.Add(_objEntityP);
            _objEntityP = new GSTEntity.EntityPChild();
        }

        /// <summary>
        /// Serializes the entire party queue and sends it through GSTR_BLL_InsertParty, returning
        /// that flag, or false if a handler ends the loop. The work is the same as the AllCategory
        /// branch of InsertPartyMaster, but this method does not check GlobalPartyMasterType.
        /// </summary>
        public bool InsertParty(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // An empty queue is still serialized and sent, because no count check happens
                    // before the call.
                    byte[] _ByteArray = GLOBALSERIALIZER.ContentListSerializer(_objEntityPChildList);
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);                    
                    retValue = GSTR_BLL_InsertParty(remoteClient, _ByteArray, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    // General failures here show the same MobjQry message as
                    // InsertPartyMasterdirect, InsertPartyMaster and UpdatePartyMaster, so the
                    // dialog alone does not show which of these four failed.
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10583));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Sends a list supplied by the caller instead of the internal queue. When LedgerNameV0
        /// equals "0", the list object goes straight to the GSTR_BLL_InsertParty overload that
        /// accepts a list. For any other value, the list is serialized first and sent to
        /// GSTR_BLL_InsertPartydirect. Both branches return the data layer's flag, or false when a
        /// handler ends the loop.
        /// </summary>
        public bool InsertPartyMasterdirect(List<GSTEntity.GST_PartyMaster> Partylist, out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // The string comparison is by value and exact, so "0" takes this branch, while
                    // "00", " 0" or null take the serialized one.
                    if ( LedgerNameV0 =="0")
                    {
                        bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                        retValue = GSTR_BLL_InsertParty(remoteClient, Partylist, ref webexception);
                        gstBLLUtil.DisposeDataBase(remoteClient);
                    }
                    else
                    {
                        // Serialization happens inside the try, so an exception from
                        // ContentListSerializer is shown by the general handler just like a
                        // data-layer failure.
                        byte[] _ByteArray = GLOBALSERIALIZER.ContentListSerializer(Partylist);
                        bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                        retValue = GSTR_BLL_InsertPartydirect(remoteClient, _ByteArray, ref webexception);
                        gstBLLUtil.DisposeDataBase(remoteClient);
                    }

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10583));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }
        /// <summary>
        /// Forwards the three Int64 ids to GSTRFILE_GSTRBLL_CHECDATAEXITS and returns its flag
        /// unchanged. False is also what comes back when a handler ends the loop, so a false result
        /// alone does not show whether the data layer answered.
        /// </summary>
        public bool GSTRBLL_CHECDATAEXITS(Int64 Assesseeid, Int64  PremiseId, Int64 PartyMasterid, out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = GSTRFILE_GSTRBLL_CHECDATAEXITS(remoteClient, Assesseeid, PremiseId, PartyMasterid, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(30958));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// The AllCategory party-master type sends the queued party records. Every other type
        /// delegates to InsertVendorMaster.
        /// </summary>
        public bool InsertPartyMaster(out BrasatiaException.BrasatiaException webexception)
        {
            // Stays false until a call returns. In the non-AllCategory branch,
            // InsertVendorMaster's result replaces it, and that result is itself false after a
            // failure handled inside InsertVendorMaster.
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // The value of GlobalPartyMasterType at the moment of the call decides what is
                    // sent. For AllCategory it is the party queue; for any other type it is the
                    // vendor list, through InsertVendorMaster.
                    if (ApplicationRegistration_BLL.GlobalPartyMasterType == GSTUtility.PartyMasterType.AllCategory)
                    {
                        byte[] _ByteArray = GLOBALSERIALIZER.ContentListSerializer(_objEntityPChildList);
                        bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                        retValue = GSTR_BLL_InsertParty(remoteClient, _ByteArray, ref webexception);
                        gstBLLUtil.DisposeDataBase(remoteClient);
                    }
                    else
                    {
                        // InsertVendorMaster reassigns the out parameter, so the exception
                        // object created above is replaced. Its own failures are handled inside
                        // it, not by the handlers below.
                        retValue = InsertVendorMaster(out webexception);
                    }

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10583));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Sends the same serialized party queue as InsertParty, but to PartyMaster_Update. Both
        /// methods read one list that is not cleared, so calling InsertParty and then
        /// UpdatePartyMaster on one instance delivers the same children to both data-layer methods.
        /// </summary>
        public bool UpdatePartyMaster(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    byte[] _ByteArray = GLOBALSERIALIZER.ContentListSerializer(_objEntityPChildList);
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = PartyMaster_Update(remoteClient, _ByteArray, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10583));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        #endregion

        #region PartyMaster

        /// <summary>
        /// Returns the DataSet from GetPartyList_NewTemp for the given assessee and premise values,
        /// which are passed on as doubles without conversion.
        /// </summary>
        public DataSet GetDataPartylist_New(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so a loop ended by a handler gives the caller an object
            // with no tables rather than null. The other DataSet-returning methods in this class
            // start the same way.
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_NewTemp(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                   
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31010));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Unlike GetDataPartylist_New, this takes its rows from the four-argument GetPartyList
        /// that accepts remoteClient and passes that result through GetDataTable_Ref. The caller
        /// receives the DataSet that GetDataTable_Ref returns. That call is not the three-argument
        /// GetPartyList near the end of this class.
        /// </summary>
        public DataSet GetDataPartylist(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    // Both calls sit in one expression, so an exception in either one is handled
                    // by the same catch blocks. If the loop then ends, the empty DataSet from the
                    // start is returned.
                    PartyMaster = GetDataTable_Ref(GetPartyList(remoteClient, Assesseeid, PremiseId, ref webexception));
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Returns the DataSet from GetDataPartylistMergePartyRsultAPI as it comes, without the
        /// GetDataTable_Ref step that GetDataPartylist uses. Both methods show the same MobjQry
        /// message on a general failure.
        /// </summary>
        public DataSet GetDataPartylistMerge(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetDataPartylistMergePartyRsultAPI(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        public DataSet GetDataPartylistBLL_MergeRegister(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    // This inner GetDataPartylistBLL_MergeRegister call has an extra remoteClient
                    // argument and a ref exception, so it binds to another overload and does not
                    // recurse into this method.
                    PartyMaster = GetDataPartylistBLL_MergeRegister(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31051));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }


        
        /// <summary>
        /// Same shape as GetDataPartylist_New, but the rows come from GetPartyList_TINID. A general
        /// failure shows the MobjQry message that GetDataPartylist also uses.
        /// </summary>
        public DataSet GetDataPartylist_onlyid_tin_name(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_TINID(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Adds the Int32 Fyear to the assessee and premise values and forwards all three, after
        /// remoteClient, to GetPartyList2AUnMapped.
        /// </summary>
        public DataSet GetDataPartylist2AUnMapped(double Assesseeid, double PremiseId, Int32 Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList2AUnMapped(remoteClient, Assesseeid, PremiseId, Fyear, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                } 
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31118));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Forwards only the assessee and premise values to GetPartyListGet2A and returns its
        /// DataSet, or the empty one if a handler ends the loop.
        /// </summary>
        public DataSet GetDataPartylistGet2A(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListGet2A(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31171));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

         /// <summary>
         /// Identical in shape to GetDataPartylistGet2A. Only the data-layer method,
         /// GetPartyListGet2AAfterUpdate, and the failure message number differ.
         /// </summary>
         public DataSet GetDataPartylistGet2AAfterUpdate(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListGet2AAfterUpdate(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                } 
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31214));
                    continue;
                }

                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }



        /// <summary>
        /// Uses GetPartyListGet2ACDNAfterUpdate. Apart from that call and its failure message, it
        /// matches GetDataPartylistGet2AAfterUpdate.
        /// </summary>
        public DataSet GetDataPartylistGet2ACDNAfterUpdate(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListGet2ACDNAfterUpdate(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31279));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Forwards to GetPartyList_Reg and returns its DataSet, or the empty one if a handler ends
        /// the loop.
        /// </summary>
        public DataSet GetDataPartylist_Reg(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_Reg(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31350));
                    continue;
                }

                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        /// <summary>
        /// Reads through GetPartyListGet2B but shows the same MobjQry message as
        /// GetDataPartylist_Reg on a general failure, so that dialog alone does not show which of
        /// the two methods failed.
        /// </summary>
        public DataSet GetDataPartylistForGSTR2B(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListGet2B(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31350));
                    continue;
                }

                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        /// <summary>
        /// The exception holder is a ref parameter, yet it is replaced with a new object on entry.
        /// Whatever the caller passed in is dropped, and the caller gets back the new object as the
        /// data layer left it.
        /// </summary>
        public DataSet GetDataPartylistbyID(double Assesseeid, double PremiseId, long partymasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    // partymasterId is passed as a long, after the two double values, to
                    // Get_PartyList_ByIDAPI.
                    PartyMaster = Get_PartyList_ByIDAPI(remoteClient, Assesseeid, PremiseId, partymasterId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Fyear and MonthId are forwarded first, ahead of the assessee and premise values, in the
        /// order this call to GetPartyListSummaryGSTR1 lists them. Reordering this method's
        /// parameters does not change that call.
        /// </summary>
        public  DataSet GetDataPartylistSummaryGSTR1(Int32 Fyear , Int32 MonthId ,Double Assesseeid,  double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListSummaryGSTR1(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31391));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        /// <summary>
        /// Takes Str_MonthId and End_MonthId in place of a single MonthId and forwards both
        /// unchanged. Nothing here checks that the first is not after the second. A general failure
        /// shows the same message as GetDataPartylistSummaryGSTR1.
        /// </summary>
        public DataSet GetDataPartylistSummaryGSTR1Qtrly(Int32 Fyear, Int32 Str_MonthId, Int32 End_MonthId, Double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListSummaryGSTR1Qtrly(remoteClient, Fyear, Str_MonthId, End_MonthId, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                        if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31391));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Looks a party up by the int prmPartyId alone, with no assessee or premise value, through
        /// GetPartyList_ById.
        /// </summary>
        public DataSet GetDataParty_ById(int prmPartyId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_ById(remoteClient, prmPartyId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(16806));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
       

        /// <summary>
        /// Sends only the assessee and premise values to PartyMaster_Delete. No party id or queued
        /// list is involved, so the data layer decides what gets deleted for that pair. Returns its
        /// flag, or false if a handler ends the loop.
        /// </summary>
        public bool DeletePartyMaster(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = PartyMaster_Delete(remoteClient, AsseesseID, PremiseID, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                } 

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(30785));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Forwards the code, GSTIN and unit code strings unchanged, with no trimming or null check
        /// here, and returns the DataSet from GetPartyUnitCodeExist. The dialog helpers are called
        /// without the this prefix, which reaches the same members as elsewhere in this class.
        /// </summary>
        public DataSet CheckPartyUnitCodeExist(string PartyCode, string PartyGSTIN, string UnitCode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    ds = GetPartyUnitCodeExist(remoteClient, PartyCode, PartyGSTIN, UnitCode, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return ds;
        }

        /// <summary>
        /// PartyCode is declared after the out parameter and is passed to API_GetPartyList after
        /// the ref exception, so callers give it last.
        /// </summary>
        public DataSet API_GetDataPartylist(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception, string PartyCode)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = API_GetPartyList(remoteClient, Assesseeid, PremiseId, ref webexception, PartyCode);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        #endregion [#1210]


        #region VendorMaster
        /// <summary>
        /// Reads vendor rows through GetVendorList for the assessee and premise values and returns
        /// that DataSet, or the empty one after a handled failure.
        /// </summary>
        public DataSet GetDataVendorlist(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet vendorlist = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    vendorlist = GetVendorList(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31483));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return vendorlist;
        }

        /// <summary>
        /// Takes long values rather than double and passes vendorMasterId to
        /// GSTRBLLForVendor_GETGST. A general failure shows the MobjQry message that
        /// GetDataParty_ById also uses.
        /// </summary>
        public DataSet GetDataParyGstin_ByVendorID(long asseesseID, long premiseID, long vendorMasterId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet vendorlist = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    vendorlist = GSTRBLLForVendor_GETGST(remoteClient, asseesseID, premiseID, vendorMasterId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(16806));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return vendorlist;
        }

        #endregion


        #endregion


        #region BLLForSp

        /// <summary>
        /// Checks a party code through GetPartyMaster_PartyCode, scoped by the Int64 assessee and
        /// premise values. The DataSet is returned for the caller to inspect; no row count or flag
        /// is derived here.
        /// </summary>
        public DataSet CheckPartyCode(Int64 AsseesseID, Int64 PremiseID, string args_PartyCode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    ds = GetPartyMaster_PartyCode(remoteClient, AsseesseID, PremiseID, args_PartyCode, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = MessageException(e, MobjQry.GetQuery(31518));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return ds;
        }

        /// <summary>
        /// Calls GetPartyList_ByUSPName, passing the string MobjQry returns for one number as the
        /// fifth argument. GetDataPartylist_ByUSPName below makes the same call with a different
        /// number; that number and the failure message are all that separate the two methods. The
        /// ref exception is replaced on entry, as in GetDataPartylistbyID.
        /// </summary>
        public DataSet GetDataPartylist_ByUSPNameNew(Int64 Assesseeid, Int64 PremiseId, Int64 _InvoiceId, string FormName, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    // GetQuery runs inside the try, so a failure while fetching that string is
                    // handled by the same catch blocks as the data-layer call.
                    PartyMaster = GetPartyList_ByUSPName(remoteClient, Assesseeid, PremiseId, _InvoiceId, MobjQry.GetQuery(31547), FormName, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31584));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Same call as GetDataPartylist_ByUSPNameNew, with a different GetQuery number in the
        /// fifth argument and a different failure message.
        /// </summary>
        public DataSet GetDataPartylist_ByUSPName(Int64 Assesseeid, Int64 PremiseId, Int64 _InvoiceId, string FormName, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_ByUSPName(remoteClient, Assesseeid, PremiseId, _InvoiceId, MobjQry.GetQuery(31643), FormName, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31678));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Forwards PartyName and ColumnName unchanged to GetPartyListByPartyNew, with no check on
        /// their content here, and returns its DataSet.
        /// </summary>
        public DataSet GetDataPartylistByPartyNew(Int64 Assesseeid, Int64 PremiseId, string PartyName, string ColumnName, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListByPartyNew(remoteClient, Assesseeid, PremiseId, PartyName, ColumnName, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31731));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        /// <summary>
        /// Same as GetDataPartylistByPartyNew, with PartyGSTIN appended as the last value before
        /// the exception and a call to GetPartyListByPartyNewSEZ instead. Both methods show the
        /// same message on a general failure.
        /// </summary>
        public DataSet GetDataPartylistByPartyNewSEZ(Int64 Assesseeid, Int64 PremiseId, string PartyName, string ColumnName, string PartyGSTIN, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListByPartyNewSEZ(remoteClient, Assesseeid, PremiseId, PartyName, ColumnName, PartyGSTIN, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31731));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        /// <summary>
        /// Uses GetPartyListByParty. A general failure shows the MobjQry message that IsGSTINExist
        /// also uses.
        /// </summary>
        public DataSet GetDataPartylistByParty(Int64 Assesseeid, Int64 PremiseId, string PartyName, string ColumnName, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyListByParty(remoteClient, Assesseeid, PremiseId, PartyName, ColumnName, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31784));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        /// <summary>
        /// Collects the given strings into CommTrans through VendorMaster_ADD and sends them in one
        /// Update_PartyName call. A null or empty LstQuery, or one from which VendorMaster_ADD adds
        /// nothing, returns true without contacting the database; a handled failure returns false.
        /// Unlike the list senders above, CommTrans is passed as an ArrayList and is not
        /// serialized.
        /// </summary>
        public bool UpdatePartyName(List<string> LstQuery, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            // A local list, so each call starts empty and nothing carries over between calls,
            // unlike the instance queues.
            System.Collections.ArrayList CommTrans = new System.Collections.ArrayList();
            webexception = new BrasatiaException.BrasatiaException();

            if (LstQuery != null)
            {
                foreach (string strQry in LstQuery)
                {
                    int intRes = VendorMaster_ADD(CommTrans, strQry);
                }
            }

            // Example: a null LstQuery leaves the count at 0, and the else branch returns true. A
            // list of two strings sends whatever VendorMaster_ADD placed in CommTrans.
            if (CommTrans.Count > 0)
            {
                do
                {
                    try
                    {
                        bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                        retValue = Update_PartyName(remoteClient, CommTrans, ref webexception);
                        gstBLLUtil.DisposeDataBase(remoteClient);
                    }

                    catch (SocketException)
                    {
                        continueResult = this.MessageConnectionLost();
                        if (continueResult == System.Windows.Forms.DialogResult.Yes)
                        {
                            continueResult = System.Windows.Forms.DialogResult.No;
                        }
                        else
                        {
                            this.CloseConnectionForm();
                        }
                        continue;
                    }
                    catch (Exception e)
                    {
                        System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31831));
                        continue;
                    }
                    break;
                } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            }
            else
            {
                // An empty batch counts as success, so a true result does not prove that the
                // database was contacted.
                retValue = true;
            }
            return retValue;
        }

        public bool IsGSTINExist(string PartyCode, string GSTIN, Int64 AssesseeId, Int64 PremiseId,ref BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    // The inner IsGSTINExist takes remoteClient as an extra first argument, giving
                    // six arguments against this method's five, so it binds to another overload
                    // and is not a recursive call. False comes back after a handled failure as
                    // well as when the data layer answers false.
                    retValue = IsGSTINExist(remoteClient, PartyCode, GSTIN, AssesseeId, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31784));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }
        /// <summary>
        /// Forwards the Query string unchanged to the UpdatePartyMasterData overload that takes
        /// remoteClient and returns its flag. The text is not inspected here.
        /// </summary>
        public bool UpdatePartyMasterData(string Query, out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = UpdatePartyMasterData(remoteClient, Query, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31448));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Looks a party up by PartyCode alone, with no assessee or premise value, through the
        /// CheckPartyExist overload that takes remoteClient, and returns its DataSet.
        /// </summary>
        public DataSet CheckPartyExist(string PartyCode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet retValue = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = CheckPartyExist(remoteClient, PartyCode, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Returns the data layer's integer for the party id. A handled failure returns the
        /// starting value 0, so the result alone cannot tell that case apart from a zero answer.
        /// </summary>
        public int IsExistParty_InOtherTbl(int prmPartyId, out BrasatiaException.BrasatiaException webexception)
        {
            int retValue =0;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = IsExistParty_InOtherTbl(remoteClient, prmPartyId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31862));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        #endregion

        /// <summary>
        /// Forwards FYear, MonthId and the GSTUtility.ReturnType value, along with the assessee and
        /// premise values, to GetSpecificPartyList. The return type is not used to choose anything
        /// in this method.
        /// </summary>
        public DataSet GetSpecificPartylist(double Assesseeid, double PremiseId, Int32 FYear ,Int32 MonthId , GSTUtility.ReturnType objReturnType ,out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetSpecificPartyList(remoteClient, Assesseeid, PremiseId, FYear, MonthId, objReturnType, ref webexception);
                   
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        
        /// <summary>
        /// GSTINList is a single string forwarded as given, so any separator or format inside it is
        /// whatever GetSelectedPartyList expects.
        /// </summary>
        public DataSet GetSelectedPartylist(double Assesseeid, double PremiseId, Int32 FYear, Int32 MonthId, string GSTINList, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);

                    PartyMaster = GetSelectedPartyList(remoteClient, Assesseeid, PremiseId, FYear, MonthId, GSTINList, ref webexception);

                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31909));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        
        /// <summary>
        /// The public name differs from the data-layer IsPartyExist that it calls. It forwards the
        /// party id and GSTIN with the assessee and premise values, and returns the flag, or false
        /// after a handled failure.
        /// </summary>
        public bool IfPartyExist(long AssesseeId, long PremiseId, long PartyMasterId, string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue = IsPartyExist(remoteClient, AssesseeId, PremiseId,PartyMasterId, GSTIN, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31950));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }


        /// <summary>
        /// The ArrayList is passed to the data layer as an object. It is not serialized to bytes
        /// the way GstBLL_MergeParty serializes its id list, and the result is a DataSet rather
        /// than a flag.
        /// </summary>
        public DataSet IsTransactionExistForParty(ArrayList AL ,out BrasatiaException.BrasatiaException webexception)
        {
            DataSet retValue =new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    retValue =IsTransactionExistForParty(remoteClient,AL, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(31975));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }
        
        


        #region DashBoard
        /// <summary>
        /// Proc is passed between args_fyear and args_month, an order that differs from this
        /// method's own parameters, so GET_DATA_GSTRINFO's signature governs which value goes
        /// where. The ref exception is replaced on entry.
        /// </summary>
        public DataSet GetDataDashBorad(long Assesseeid, long PremiseId, int args_fyear, int args_month, string args_statecode, string Proc, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GET_DATA_GSTRINFO(remoteClient, Assesseeid, PremiseId, args_fyear,Proc, args_month, args_statecode, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(32028));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }
        #endregion


        /// <summary>
        /// Forwards to GetPartyList_RegUnreg and returns its DataSet, or the empty one if a handler
        /// ends the loop.
        /// </summary>
        public DataSet GetDataPartylist_RegUnreg(double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetPartyList_RegUnreg(remoteClient, Assesseeid, PremiseId, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }
                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(32061));
                    continue;
                }

                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

        #region Party Merging

        /// <summary>
        /// Sends the primary id as an Int32, and the ids to merge as one serialized byte array, to
        /// the GstBLL_MergeParty overload that takes remoteClient. An empty MergePartyid is still
        /// serialized and sent. A general failure shows the same message as GSTRBLL_CHECDATAEXITS.
        /// </summary>
        public bool GstBLL_MergeParty(Int64 Assesseeid, Int64 PremiseId, Int32 PrimaryPartyid, List<Int32> MergePartyid, out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                   
                    // Serializing inside the same expression keeps a serializer failure under the
                    // general handler, so the loop treats it like a data-layer failure.
                    retValue = GstBLL_MergeParty(remoteClient, Assesseeid, PremiseId, PrimaryPartyid, GLOBALSERIALIZER.ContentListSerializer(MergePartyid), ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(30958));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }
        #endregion

        /// <summary>
        /// Passes only Partymasterid, an Int64, to the GstBLL_PurchaseDataExits overload that takes
        /// remoteClient. The ref exception is replaced on entry, and false comes back both from the
        /// data layer and after a handled failure.
        /// </summary>
        public bool GstBLL_PurchaseDataExits(Int64 Partymasterid, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);

                    retValue = GstBLL_PurchaseDataExits(remoteClient, Partymasterid, ref webexception);
                    gstBLLUtil.DisposeDataBase(remoteClient);

                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(32112));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// This three-argument GetPartyList is the one callers reach without supplying
        /// remoteClient. It reads GetvAllDBParty_List and passes the result through
        /// GetDataTable_Ref, as GetDataPartylist does with its own source, but it takes long values
        /// instead of double.
        /// </summary>
        public DataSet GetPartyList(long Assesseeid, long PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet PartyMaster = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool booldbvalue = gstBLLUtil.CheckDBName(remoteClient, ClientDBName);
                    PartyMaster = GetDataTable_Ref(GetvAllDBParty_List(remoteClient, Assesseeid, PremiseId, ref webexception));
                    gstBLLUtil.DisposeDataBase(remoteClient);
                }

                catch (SocketException)
                {
                    continueResult = this.MessageConnectionLost();
                    if (continueResult == System.Windows.Forms.DialogResult.Yes)
                    {
                        continueResult = System.Windows.Forms.DialogResult.No;
                    }
                    else
                    {
                        this.CloseConnectionForm();
                    }
                    continue;
                }
                catch (Exception e)
                {
                    System.Windows.Forms.DialogResult result = this.MessageException(e, MobjQry.GetQuery(10618));
                    continue;
                }
                break;
            } while (continueResult == System.Windows.Forms.DialogResult.Retry);

            return PartyMaster;
        }

    }
}
