/*
 * Forwards GST data requests from a remotable object to per-module data-access classes and returns
 * their DataSet or Boolean results to the caller. Almost every method follows one path: create an
 * ataobase helper, create the module's DALC bound to the shared obj_GSTApplicatationClass field,
 * get a connection from GetConnection for that same object, and pass it on with the caller's
 * arguments in their original order. Methods that accept byte arrays first rebuild a
 * List<GSTEntity.EntityPChild> with GSTUtility.Utility.ConvertBytesToObject. The ref
 * BrasatiaException parameter goes straight to the DALC, which is where it is filled. Apart from
 * that field, no state carries between calls, because every helper is created fresh per call, so
 * the methods need no particular calling order.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        /// <summary>
        /// Returns the job-work dataset filtered by assessee, premise, Fyear, MonthId, Newold and
        /// ITC04FillingPrd, all forwarded unchanged. The value returned is the reference
        /// GetDatagst_jobwork_to_mfgmaster hands back, not the DataSet created beforehand, so a
        /// null from the DALC reaches the caller as null.
        /// </summary>
        public DataSet gst_jobwork_to_mfgmaster_DALC_GetDatagst_jobwork_to_mfgmaster(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, System.Int32 Newold, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            // Each call builds its own ataobase and DALC. Only the shared application object links
            // this call to any other call on the same instance.
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_jobwork_to_mfgmaster_DALC lObj_Caller = new gst_jobwork_to_mfgmaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            // GetConnection is evaluated as the first argument, so the connection exists before
            // the DALC method runs. webexception is passed by ref, so the caller sees whatever
            // error object the DALC leaves in it after return.
            objdataset = lObj_Caller.GetDatagst_jobwork_to_mfgmaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, Newold, ITC04FillingPrd, ref webexception);
            return objdataset;
        }
        /// <summary>
        /// Deletes job-work rows for the assessee, premise, year and month. LstInvoiceId is an
        /// untyped ArrayList handed over as is, so its element types are whatever the caller put in
        /// and are checked, if at all, only inside DeleteJobWorkToMfg.
        /// </summary>
        public Boolean gst_jobwork_to_mfgmaster_DALC_DeleteJobWorkToMfg(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, System.Collections.ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_jobwork_to_mfgmaster_DALC lObj_Caller = new gst_jobwork_to_mfgmaster_DALC(obj_GSTApplicatationClass);
            Boolean IsDeleted;
            // The result is the DALC's own Boolean. This wrapper adds no check of its own, so a
            // false here comes only from DeleteJobWorkToMfg.
            IsDeleted = lObj_Caller.DeleteJobWorkToMfg(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, LstInvoiceId, ref webexception);
            return IsDeleted;
        }


        /// <summary>
        /// Rebuilds an entity list from the serialized bytes and inserts it through
        /// adjadvbulk_DALC.Insert. The list crosses the remoting boundary as bytes and is turned
        /// back into objects only here.
        /// </summary>
        public Boolean insertAdvadjBulk(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            // The as cast yields null instead of throwing when the deserialized object is not a
            // List<GSTEntity.EntityPChild>. A payload of another type therefore reaches Insert as
            // a null list, and no exception is raised here.
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.adjadvbulk_DALC lObj_ModuleDB = new GSTDALC.adjadvbulk_DALC(obj_GSTApplicatationClass);

            // Insert receives the connection and the rebuilt list. Its Boolean is returned
            // unchanged, and any error detail travels back only through webexception.
            Boolean isSaved = lObj_ModuleDB.Insert(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, ref webexception);
            return isSaved;
        }

        /// <summary>
        /// Reads one month of adjadvbulk data for the assessee and premise. It uses the same DALC
        /// class as insertAdvadjBulk, so rows saved there are read back through GetCurrentMonthData
        /// here.
        /// </summary>
        public DataSet GetCurrentMonthDataOFadjadvbulk(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.adjadvbulk_DALC lObj_ModuleDB = new GSTDALC.adjadvbulk_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentMonthData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            return objdataset;
        }


        /// <summary>
        /// Rebuilds the transporter entity list from BillTransporter and saves it through
        /// Insertgst_TransporterMaster. A payload that does not deserialize to the expected list
        /// type becomes null through the as cast.
        /// </summary>
        public Boolean gst_TransporterMaster_DALC_Insertgst_TransporterMaster(byte[] BillTransporter, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChildTransporter = new List<GSTEntity.EntityPChild>();
            // Only the type check of the as cast stands between the raw bytes and the DALC. This
            // wrapper does not check for an empty list or a null result.
            lstChildTransporter = GSTUtility.Utility.ConvertBytesToObject(BillTransporter) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_TransporterMaster_DALC lObj_ModuleDB = new GSTDALC.gst_TransporterMaster_DALC(obj_GSTApplicatationClass);
            Boolean Issaved = lObj_ModuleDB.Insertgst_TransporterMaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChildTransporter, ref webexception);
            return Issaved;
        }

        /// <summary>
        /// Lists transporter master rows for one assessee and premise. Unlike the monthly readers,
        /// it takes no year or month, so the only filters this wrapper supplies are the two ids.
        /// </summary>
        public DataSet gst_TransporterMaster_DALC_GetDatagst_TransporterMasterList(System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_TransporterMaster_DALC lObj_ModuleDB = new GSTDALC.gst_TransporterMaster_DALC(obj_GSTApplicatationClass);
            DataSet lObj_DataSet = new DataSet();
            lObj_DataSet = lObj_ModuleDB.GetDatagst_TransporterMasterList(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, ref webexception);
            return lObj_DataSet;
        }

        /// <summary>
        /// Deletes the transporter master records named in LstInvoiceId for the assessee and
        /// premise, with no year or month filter. The list is passed on untouched, and the DALC's
        /// Boolean is the result.
        /// </summary>
        public Boolean gst_TransporterMaster_DALC_Delete_TransporterMaster(System.Int64 AssesseeId, System.Int64 PremiseId, System.Collections.ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_TransporterMaster_DALC lObj_Caller = new gst_TransporterMaster_DALC(obj_GSTApplicatationClass);
            Boolean IsDeleted;
            IsDeleted = lObj_Caller.Delete_TransporterMaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, LstInvoiceId, ref webexception);
            return IsDeleted;
        }

        /// <summary>
        /// Returns whatever tables GetDataTransportMasterAndVehicleMasterBoth builds for the
        /// premise. The number and shape of the tables in the DataSet are set entirely by that DALC
        /// method.
        /// </summary>
        public DataSet GetDataTransportMasterAndVehicleMasterBoth(System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_TransporterMaster_DALC lObj_ModuleDB = new GSTDALC.gst_TransporterMaster_DALC(obj_GSTApplicatationClass);
            DataSet lObj_DataSet = new DataSet();
            lObj_DataSet = lObj_ModuleDB.GetDataTransportMasterAndVehicleMasterBoth(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, ref webexception);
            return lObj_DataSet;
        }
        #region GST_SingleTransportMaster_DALC

        /// <summary>
        /// Calls DeleteDelFlag on GST_SingleTransportMaster_DALC, which is a different DALC from
        /// the gst_TransporterMaster_DALC used by the delete above, though the assessee, premise
        /// and id-list arguments match.
        /// </summary>
        public Boolean GST_SingleTransportMaster_DALC_DeleteDelFlag(System.Int64 AssesseeId, System.Int64 PremiseId, System.Collections.ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_SingleTransportMaster_DALC lObj_ModuleDB = new GSTDALC.GST_SingleTransportMaster_DALC(obj_GSTApplicatationClass);
            Boolean IsDeleted;
            IsDeleted = lObj_ModuleDB.DeleteDelFlag(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, LstInvoiceId, ref webexception);
            return IsDeleted;
        }

        /// <summary>
        /// Asks the DALC whether DisplayName is already present for the assessee and premise.
        /// SingleTransporterId is forwarded with it, and the Boolean returned is the DALC's answer,
        /// unaltered.
        /// </summary>
        public Boolean Gst_TransportMasterCheckDisplayNameExists(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int64 SingleTransporterId, string DisplayName, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_SingleTransportMaster_DALC lObj_ModuleDB = new GSTDALC.GST_SingleTransportMaster_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            Boolean lobjboolean = lObj_ModuleDB.CheckDisplayNameExists(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, SingleTransporterId, DisplayName, ref webexception);
            return lobjboolean;
        }

        #endregion

        /// <summary>
        /// Fetches the GetInvNo_TransporterMaster dataset for the assessee and premise through a
        /// fresh gst_TransporterMaster_DALC. No year or month narrows it.
        /// </summary>
        public DataSet gst_TransporterMaster_DALC_GetInvNo_TransporterMaster(System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_TransporterMaster_DALC lObj_Caller = new gst_TransporterMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_Caller.GetInvNo_TransporterMaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Rebuilds the bulk e-way bill list from its bytes and passes it to Insertgst. The DALC
        /// type here is Gst_EwayBillbulkmaster_DALC. Because C# identifiers are case-sensitive, it
        /// is a distinct class from the GST_EwayBillBulkMaster_DALC used by the read methods below.
        /// </summary>
        public Boolean Gst_EwayBillbulkmaster_DALC_Insertgst(byte[] EwayBillbulkmaster, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> EwayBillBulk = new List<GSTEntity.EntityPChild>();
            // A payload of the wrong type becomes null here and is passed on as null. The
            // Insertgst call below is reached either way.
            EwayBillBulk = GSTUtility.Utility.ConvertBytesToObject(EwayBillbulkmaster) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            Gst_EwayBillbulkmaster_DALC lObj_ModuleDB = new Gst_EwayBillbulkmaster_DALC(obj_GSTApplicatationClass);
            Boolean Issaved;


            // Issaved is assigned only from Insertgst, so the caller sees exactly the DALC's
            // success flag.
            Issaved = lObj_ModuleDB.Insertgst(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), EwayBillBulk, ref webexception);
            return Issaved;
        }


        /// <summary>
        /// Reads one month of bulk e-way bill data through GST_EwayBillBulkMaster_DALC, the
        /// differently cased class from the one that inserts and updates. A change to the write
        /// path does not carry over to this read path.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetCurrentMonthData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_ModuleDB = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet dtDataset = new DataSet();
            dtDataset = lObj_ModuleDB.GST_EwayBillBulkMaster_GetCurrentMonthData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return dtDataset;
        }

        /// <summary>
        /// Returns e-way bill print data for the given filters. FromDate and ToDate are ints
        /// forwarded without conversion, so their encoding is whatever GST_GetDataEWayBill expects.
        /// PartyId, PremiseStCode and RecordType are also passed as given.
        /// </summary>
        public DataSet DALC_GetDataEWayBill_DALC_GetDataEWayBill(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, System.Int64 PartyId, string PremiseStCode, string RecordType, int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.EwayBillPrint_DALC gst_EwayBillPrint_DALC = new EwayBillPrint_DALC(obj_GSTApplicatationClass);
            // The DALC result is returned directly, without a local variable. The behaviour is the
            // same as the assign-then-return pattern used elsewhere.
            return gst_EwayBillPrint_DALC.GST_GetDataEWayBill(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, PartyId, PremiseStCode, RecordType, FromDate, ToDate, ref webexception);
        }

        /// <summary>
        /// Loads e-way bill data for one id through EwayBillPrint_DALC.GetDataByID. The id is the
        /// only key this wrapper supplies; no assessee or premise is passed.
        /// </summary>
        public DataSet GST_EwayBillGetDataByID(System.Int64 id, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.EwayBillPrint_DALC gst_EwayBillPrint_DALC = new EwayBillPrint_DALC(obj_GSTApplicatationClass);
            DataSet dstEwayData = new DataSet();
            dstEwayData = gst_EwayBillPrint_DALC.GetDataByID(lobj_ataobase.GetConnection(obj_GSTApplicatationClass),id, ref webexception);
            return dstEwayData;
        }

        /// <summary>
        /// Returns the data used to generate bulk e-way bills for a month. startDate and endDate
        /// are optional and follow the ref parameter, which C# allows because optional parameters
        /// only need to come last. When omitted, they take their declared defaults and are passed
        /// on unchanged.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetDataToGenerate(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception, string startDate = "", string endDate = "")
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_DALC = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            // The optional dates go in the same trailing positions the DALC method declares, so
            // positional callers of the DALC and of this wrapper line up.
            objdataset = lObj_DALC.GST_EwayBillBulkMaster_DALC_GetDataToGenerate(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception, startDate, endDate);
            return objdataset;
        }

        /// <summary>
        /// Returns the dataset CheckUseridAndPasswordOFEwayBill builds for the assessee and
        /// premise. This wrapper does not inspect it, so any decision about the values is left to
        /// the caller.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayBill(System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.EwayBillPrint_DALC gst_EwayBillPrint_DALC = new EwayBillPrint_DALC(obj_GSTApplicatationClass);
            DataSet lObj_DataSet = new DataSet();
            lObj_DataSet = gst_EwayBillPrint_DALC.CheckUseridAndPasswordOFEwayBill(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, ref webexception);
            return lObj_DataSet;
        }

        /// <summary>
        /// Takes only PremiseId, not AssesseeId, so the premise is the only key this wrapper
        /// supplies for the business-place lookup.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetBusinessPlace(System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_DALC = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_DALC.GST_EwayBillBulkMaster_DALC_GetBusinessPlace(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), PremiseId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns transporter names and ids for the assessee and premise from
        /// GST_EwayBillBulkMaster_DALC, not from the transporter master DALC used by the methods
        /// above.
        /// </summary>
        public DataSet GetTransporterNameAndID(System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_DALC = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_DALC.GetTransporterNameAndID(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// transporterID arrives as a string and is forwarded unparsed, so any formatting or
        /// validation of the id happens in GetTransporterVehicleNo.
        /// </summary>
        public DataSet GetTransporterVehicleNo(System.Int64 AssesseeId, System.Int64 PremiseId, string transporterID, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_DALC = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_DALC.GetTransporterVehicleNo(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, transporterID, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Mirrors the bulk insert path but calls Update on Gst_EwayBillbulkmaster_DALC. A byte
        /// payload that does not deserialize to the expected list type reaches Update as null.
        /// </summary>
        public Boolean Gst_EwayBillbulkmaster_DALC_Update(byte[] EwayBillbulkmaster, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> EwayBillBulk = new List<GSTEntity.EntityPChild>();
            EwayBillBulk = GSTUtility.Utility.ConvertBytesToObject(EwayBillbulkmaster) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            Gst_EwayBillbulkmaster_DALC lObj_ModuleDB = new Gst_EwayBillbulkmaster_DALC(obj_GSTApplicatationClass);
            Boolean Issaved;
            // The Boolean from Update is the only result. Partial outcomes, if any, are reported
            // through webexception.
            Issaved = lObj_ModuleDB.Update(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), EwayBillBulk, ref webexception);
            return Issaved;
        }

        /// <summary>
        /// Returns the dataset from GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster for one
        /// month of the assessee and premise.
        /// </summary>
        public DataSet GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_EwayBillBulkMaster_DALC lObj_DALC = new GSTDALC.GST_EwayBillBulkMaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_DALC.GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Removes e-way bill data by InvoiceId. Here InvoiceId is a single string, while the other
        /// deletes take an ArrayList of ids. No assessee or premise accompanies it, so the id
        /// string is all this wrapper passes.
        /// </summary>
        public Boolean ewaybill_DALC_DeleteewaybillByInvoiceId(string InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.ewaybill_DALC lObj_ModuleDB = new GSTDALC.ewaybill_DALC(obj_GSTApplicatationClass);
            Boolean IsDeleted;
            IsDeleted = lObj_ModuleDB.DeleteewaybillByInvoiceId(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), InvoiceId, ref webexception);
            return IsDeleted;
        }

        /// <summary>
        /// Writes EwayBillNo and EwayBillDate against id within the given assessee, premise, year
        /// and month. Both values are strings passed through without parsing, so the date text must
        /// already be in the form UpdateEwayBiilNoAndDate stores.
        /// </summary>
        public Boolean UpdateEwayBiilNoAndDate(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, string EwayBillNo, string EwayBillDate, System.Int64 id, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.EwayBillPrint_DALC lObj_Caller = new EwayBillPrint_DALC(obj_GSTApplicatationClass);
            Boolean updated;
            updated = lObj_Caller.UpdateEwayBiilNoAndDate(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, EwayBillNo, EwayBillDate, id, ref webexception);
            return updated;
        }
        /// <summary>
        /// Passes UserName and UserPassword to the DALC exactly as received, ahead of the assessee
        /// and premise ids, which is the DALC's parameter order. The Boolean returned is whatever
        /// UpdateEwayuserNameAndPassword reports.
        /// </summary>
        public Boolean UpdateEwayuserNameAndPassword(string UserName, string UserPassword, System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.EwayBillPrint_DALC lObj_Caller = new EwayBillPrint_DALC(obj_GSTApplicatationClass);
            Boolean Userexists;
            Userexists = lObj_Caller.UpdateEwayuserNameAndPassword(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), UserName, UserPassword, AssesseeId, PremiseId, ref webexception);
            return Userexists;
        }

        /// <summary>
        /// Uses Gst_AccessEwayBill instead of EwayBillPrint_DALC and adds ApiCode. For the same
        /// assessee and premise, the dataset can therefore vary with the ApiCode the caller passes.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayAPI(System.Int64 AssesseeId, System.Int64 PremiseId,int ApiCode, ref BrasatiaException.BrasatiaException webexception)
        {
            ataobase lobj_ataobase = new ataobase();
            Gst_AccessEwayBill gst_AccessEwayBill = new Gst_AccessEwayBill(obj_GSTApplicatationClass);
            DataSet lObj_DataSet = new DataSet();
            lObj_DataSet = gst_AccessEwayBill.CheckUseridAndPasswordOFEwayAPI(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId,ApiCode, ref webexception);
            return lObj_DataSet;
        }

        /// <summary>
        /// Rebuilds the vehicle list from bData and hands it to InsertupdatevehicleList, whose
        /// Boolean is the result. A type mismatch in the payload becomes a null list.
        /// </summary>
        public Boolean InsertupdatevehicleList_DALC_InsertupdatevehicleList(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.InsertupdatevehicleList_DALC lObj_ModuleDB = new GSTDALC.InsertupdatevehicleList_DALC(obj_GSTApplicatationClass);
            Boolean Issaved;
            Issaved = lObj_ModuleDB.InsertupdatevehicleList(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, ref webexception);
            return Issaved;
        }

        // GST_ewaybillconsmaster DALC

        public DataSet GST_gst_ewaybillconsmaster_DALC_Getgst_ewaybillconsmaster(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reads one month of gst_ewaybillconsmaster data for the assessee and premise through
            // a fresh DALC and returns its dataset as is.
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.gst_ewaybillconsmaster_DALC lObj_DALC = new GSTDALC.gst_ewaybillconsmaster_DALC(obj_GSTApplicatationClass);
            DataSet objdataset = new DataSet();
            objdataset = lObj_DALC.Getgst_ewaybillconsmaster(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return objdataset;
        }


        //GST_advanceadment DALC
        public Boolean GST_advanceadment_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // Deserializes the posted list and inserts it through GST_advanceadment_DALC.Insert,
            // following the same byte-to-list path as the other insert wrappers, including a null
            // list when the payload type differs.
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GSTDALC.GST_advanceadment_DALC lObj_ModuleDB = new GSTDALC.GST_advanceadment_DALC(obj_GSTApplicatationClass);

            Boolean isSaved = lObj_ModuleDB.Insert(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, ref webexception);
            return isSaved;
        }

        /// <summary>
        /// Unlike the other readers, this method types AssesseeId and PremiseId as double, so Int64
        /// arguments convert implicitly. Not all whole numbers above 2^53 (9,007,199,254,740,992)
        /// are exact as a double, which limits the ids this method carries without change.
        /// </summary>
        public DataSet GST_advanceadment_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, System.Int32 Fyear, System.Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_advanceadment_DALC lObj_ModuleDB = new GSTDALC.GST_advanceadment_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentMonthData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            return objdataset;
        }


        // Print_GSTReportDALC
        public Boolean Print_GSTReport_DALC_UpdateGSTR6Data(System.Int64 AssesseeId, System.Int64 Premiseid, System.Int32 Fyear, System.Int32 StartMonthId, string TxnID, string ProcName, ref BrasatiaException.BrasatiaException webexception)
        {
            // Runs UpdateGSTR6Data for the year and StartMonthId and passes TxnID and ProcName
            // through. The procedure name is supplied by the caller, so what runs is chosen
            // outside this wrapper.
            GSTDALC.Print_GSTReport_DALC lObj_ModuleDB = new GSTDALC.Print_GSTReport_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            Boolean ismessage;
            ismessage = lObj_ModuleDB.UpdateGSTR6Data(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, Premiseid, Fyear, StartMonthId, TxnID, ProcName, ref webexception);
            return ismessage;
        }

        /// <summary>
        /// Fyear, StartMonth and ProcName come before the assessee and premise ids here, the
        /// reverse of most methods, and GSTR6JsonGenerateNew receives them in that same order.
        /// Callers must follow this order, not the assessee-first order used elsewhere.
        /// </summary>
        public DataSet Print_GSTReport_DALC_GSTR6JsonGenerateNew(System.Int32 Fyear, System.Int32 StartMonth, string ProcName, System.Int64 GSTAsseessId, System.Int64 GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.Print_GSTReport_DALC lObj_ModuleDB = new GSTDALC.Print_GSTReport_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet dsdData = new DataSet();
            dsdData = lObj_ModuleDB.GSTR6JsonGenerateNew(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), Fyear, StartMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);
            return dsdData;
        }

        /// <summary>
        /// Reads one month of document detail data through GST_6Isd_Doc_Details_DALC.GetDocData,
        /// with the usual assessee, premise, year and month filters.
        /// </summary>
        public DataSet GST_6IsdDocDetails_DALC_GetDocData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_6Isd_Doc_Details_DALC lObj_ModuleDB = new GSTDALC.GST_6Isd_Doc_Details_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetDocData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return objdataset;
        }


        //GST_6ISDAdjustment_DALC
        public DataSet GST_6ISDAdjustment_DALC_GetCurrentMonthData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reads one month of data through GST_6ISDAdjustment_DALC.GetCurrentMonthData. The
            // DALC is built before ataobase, but the connection is still fetched at the call.
            GSTDALC.GST_6ISDAdjustment_DALC lObj_ModuleDB = new GSTDALC.GST_6ISDAdjustment_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentMonthData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// This is the one wrapper here that passes no connection. Support.DefaultDalc is built
        /// from the application object, and GetDataPrint_ByUSPName receives only the filters,
        /// ProcName and StateCode, so any connection it uses comes from inside DefaultDalc.
        /// </summary>
        public DataSet Print_GSTR6Report_DALC_GetDataPrint_ByUSPName(System.Int32 Fyear, System.Int32 Month, string ProcName, string StateCode, System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objdataset = new DataSet();
            Support.DefaultDalc lObj_ModuleDB = new Support.DefaultDalc(obj_GSTApplicatationClass);
            objdataset = lObj_ModuleDB.GetDataPrint_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, ref webexception);
            return objdataset;
        }


        //GST_SettingMaster DALC
        public Boolean GST_SettingMaster_DALC_ExecuteQuery(System.Collections.ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            // ExecuteQuery receives the caller's ArrayList AL untouched. The Boolean it returns
            // goes back as is.
            GSTDALC.GST_SettingMaster_DALC lObj_Caller = new GSTDALC.GST_SettingMaster_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            Boolean mydataset = lObj_Caller.ExecuteQuery(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AL, ref webexception);
            return mydataset;
        }

        /// <summary>
        /// Same shape as the ExecuteQuery wrapper above, but it reaches ExecuteDuplicateQuery. The
        /// two wrappers differ only in the DALC method they call.
        /// </summary>
        public Boolean GST_SettingMaster_DALC_ExecuteDuplicateQuery(System.Collections.ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_SettingMaster_DALC lObj_Caller = new GSTDALC.GST_SettingMaster_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            Boolean mydataset = lObj_Caller.ExecuteDuplicateQuery(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AL, ref webexception);
            return mydataset;
        }

        /// <summary>
        /// Returns the dataset GetDataSet builds from AL, using the same connection source as the
        /// two settings calls above.
        /// </summary>
        public DataSet GST_SettingMaster_DALC_GetDataSet(System.Collections.ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_SettingMaster_DALC lObj_Caller = new GSTDALC.GST_SettingMaster_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet mydataset = lObj_Caller.GetDataSet(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AL, ref webexception);
            return mydataset;
        }

        /// <summary>
        /// This is the only method here that gets its connection from GetConnectionforSSO instead
        /// of GetConnection. Login data is therefore read through whatever connection that method
        /// provides. It takes no filter arguments.
        /// </summary>
        public DataSet GST_UserLogin_DALC_GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            GSTDALC.GST_UserLogin_DALC lObj_Caller = new GSTDALC.GST_UserLogin_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = lObj_Caller.GetData(lobj_ataobase.GetConnectionforSSO(obj_GSTApplicatationClass), ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Inserts the rebuilt list through GST_NilData_DALC.Insert. The DALC type is written
        /// without the GSTDALC prefix, which resolves here because the code sits inside namespace
        /// GSTDALC.
        /// </summary>
        public Boolean GST_NilData_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GST_NilData_DALC lObj_ModuleDB = new GST_NilData_DALC(obj_GSTApplicatationClass);

            Boolean isSaved = lObj_ModuleDB.Insert(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, ref webexception);
            return isSaved;
        }

        /// <summary>
        /// Reads one month of nil data for the assessee and premise through
        /// GST_NilData_DALC.GetCurrentMonthData.
        /// </summary>
        public DataSet GST_NilData_DALC_GetCurrentMonthData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_NilData_DALC lObj_ModuleDB = new GST_NilData_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentMonthData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Takes two month values, MonthId and MonthIdL, and forwards both in that order to
        /// GetNilDataForGSTR1Report. This wrapper does not check how they relate, so any ordering
        /// rule between them lives in the DALC or the caller.
        /// </summary>
        public DataSet GST_NilData_DALC_GetNilDataForGSTR1Report(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 MonthIdL, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_NilData_DALC lObj_DALC = new GST_NilData_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objDataset = new DataSet();
            objDataset = lObj_DALC.GetNilDataForGSTR1Report(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, MonthId, MonthIdL, ref webexception);
            return objDataset;
        }

        /// <summary>
        /// Inserts the rebuilt list with GST_Annexure_DALC.Insert and no file.
        /// GST_Annexure_DALC_InsertData below also carries file content.
        /// </summary>
        public Boolean GST_Annexure_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);

            Boolean isSaved = lObj_ModuleDB.Insert(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, ref webexception);
            return isSaved;
        }

        /// <summary>
        /// This overload narrows the yearly read by TableId and objFormType. The three-filter
        /// overload below calls a different GetCurrentYearData overload on the DALC, one that takes
        /// neither value.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetCurrentYearData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 TableId, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentYearData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, TableId, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// This overload reads the whole year for the assessee and premise, with no table or form
        /// filter. C# picks it over the one above purely by the number and types of arguments.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetCurrentYearData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetCurrentYearData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Saves the rebuilt list together with FileContent and FileName in one InsertData call, so
        /// list and file share one DALC call and its single Boolean. Only bData is deserialized;
        /// the file bytes pass through raw.
        /// </summary>
        public Boolean GST_Annexure_DALC_InsertData(byte[] bData, byte[] FileContent, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            List<GSTEntity.EntityPChild> lstChild = new List<GSTEntity.EntityPChild>();
            lstChild = GSTUtility.Utility.ConvertBytesToObject(bData) as List<GSTEntity.EntityPChild>;
            ataobase lobj_ataobase = new ataobase();
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);

            Boolean isSaved = lObj_ModuleDB.InsertData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), lstChild, FileContent, FileName, ref webexception);
            return isSaved;
        }

        /// <summary>
        /// Reads a file by name without a connection or an exception object. The Boolean reports
        /// the DALC's outcome, and FileContent is replaced through ref, so the caller must pass a
        /// variable and read the bytes from it after the call.
        /// </summary>
        public Boolean GST_Annexure_DALC_GetFile(string FileName, ref byte[] FileContent)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            // No ataobase is created here, because GetFile takes only the name and the ref buffer.
            return lObj_ModuleDB.GetFile(FileName, ref FileContent);
        }

        /// <summary>
        /// Returns all table data for the year and form type from GetAllTableData.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetAllTableData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetAllTableData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Calls the same GetAllTableData with the same arguments as
        /// GST_Annexure_DALC_GetAllTableData, so both methods return equivalent datasets. The
        /// result is a DataSet, not a byte array.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetAllTableDataBytes(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetAllTableData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Each method of the pending-JSON group below takes assessee, premise, year and form type
        /// and differs only in the GST_Annexure_DALC method it calls. Each returns that method's
        /// dataset unaltered.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJsonNew with the same arguments as GetPendingJson, so switching a
        /// caller between the two changes only which DALC query runs.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJsonNew(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJsonNew(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson_1 with the shared four-filter argument list.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson_1(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson_1(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson1, a separate DALC method from GetPendingJson_1 above despite the
        /// near-identical name. Check which one a caller needs before swapping them.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson1(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson1(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson1New with the same four filters. Each variant builds its own DALC
        /// and requests its own connection.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson1New(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson1New(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson1_1, the third member of the Json1 variants, with unchanged
        /// arguments.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson1_1(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson1_1(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson2. Calling several of these variants in a row makes one
        /// GetConnection request per call, because nothing is shared between them.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson2(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson2(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }
        /// <summary>
        /// Reaches GetPendingJson2New, the counterpart of GetPendingJson2 with identical arguments.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson2New(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson2New(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson2_2 with the shared filters and returns its dataset directly.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson2_2(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson2_2(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson3 for the year and form type.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson3(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson3(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Reaches GetPendingJson3New, which pairs with GetPendingJson3 just as the other New
        /// variants pair with their bases.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson3New(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson3New(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }
        /// <summary>
        /// Reaches GetPendingJson4. No New or underscore variant of this number exists in this
        /// class.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetPendingJson4(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetPendingJson4(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the GetGSTR9Json dataset for the year and form type.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR9Json(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetGSTR9Json(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Counterpart of the method above that calls GetGSTR9JsonNew with identical arguments.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR9JsonNew(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetGSTR9JsonNew(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the GetAnnexureData dataset for the assessee, premise, year and form type.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetAnnexureData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetAnnexureData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the dataset from GetExpenseWiseReportData under the same four filters.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetExpenseWiseReportData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetExpenseWiseReportData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// The only annexure reader that also takes objReturnType, a GSTUtility.ReturnType. It is
        /// passed after objFormType, the position GetratewisedataData declares.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetratewisedataData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, GSTUtility.ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetratewisedataData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, objReturnType, ref webexception);
            return objdataset;
        }
        /// <summary>
        /// cellindexes is a plain string forwarded unparsed to GetAllTableData_AnnualReport, so its
        /// format is defined by that DALC method.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetAllTableData_AnnualReport(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, string cellindexes, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetAllTableData_AnnualReport(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, cellindexes, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Takes only assessee, premise and Fyear, with no form type, and returns the
        /// GetGSTR9OtherReversals dataset.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR9OtherReversals(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetGSTR9OtherReversals(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the GetAnnexureAutoData dataset for the four standard filters.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetAnnexureAutoData(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetAnnexureAutoData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the GetDataForComposition dataset. The local names differ from the neighbouring
        /// methods, but the flow is the same.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetDataForComposition(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetDataForComposition(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return lobjDataSet;
        }
        /// <summary>
        /// Produces only a Boolean from ConvertJsonToBase64 for the assessee, premise and year,
        /// with no form type.
        /// </summary>
        public Boolean GST_Annexure_DALC_ConvertJsonToBase64(System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            // GetConnection is called twice, once for the first argument and once for the fourth,
            // so the DALC receives two connection values. Whether they are the same object depends
            // on GetConnection.
            Boolean lobjBoolean = lObj_DALC.ConvertJsonToBase64(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, lobj_ataobase.GetConnection(obj_GSTApplicatationClass), ref webexception);
            return lobjBoolean;
        }


        /// <summary>
        /// Both this method and the next take the same Fyear. The DALC method chosen,
        /// GetGSTR1B2BDataCurrYear or GetGSTR1B2BDataNextYear, decides which year's data comes
        /// back.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR1B2BDataCurrYear(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR1B2BDataCurrYear(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }
        /// <summary>
        /// Same arguments as the previous method; only the DALC call, GetGSTR1B2BDataNextYear,
        /// differs.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR1B2BDataNextYear(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR1B2BDataNextYear(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }
        /// <summary>
        /// Returns the GetGSTR1CDNRData dataset for the assessee, premise and Fyear.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR1CDNRData(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR1CDNRData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }
        /// <summary>
        /// Returns the GetGSTR1SummaryData dataset for the same three keys.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR1SummaryData(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR1SummaryData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }

        /// <summary>
        /// As with the B2B pair above, this method and the next share Fyear, and only the DALC
        /// method, GetGSTR2ADataCurrYear here, selects the year.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR2ADataCurrYear(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR2ADataCurrYear(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }
        /// <summary>
        /// Counterpart of GetGSTR2ADataCurrYear that calls GetGSTR2ADataNextYear with identical
        /// arguments.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR2ADataNextYear(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_DALC = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet lobjDataSet = new DataSet();
            lobjDataSet = lObj_DALC.GetGSTR2ADataNextYear(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, ref webexception);
            return lobjDataSet;
        }

        /// <summary>
        /// The only annexure reader that takes AuditorId, forwarded last before webexception to
        /// GetDataFor9CJson.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetDataFor9CJson(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, GSTUtility.FormType objFormType, Int64 AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetDataFor9CJson(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, AuditorId, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Same filters as GST_Annexure_DALC_GetDataFor9CJson, minus AuditorId, and it reaches
        /// GetDataFor9CUploadJson.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetDataFor9CUploadJson(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetDataFor9CUploadJson(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }

        /// <summary>
        /// Returns the GetGSTR9CData dataset for the year and form type from a fresh
        /// GST_Annexure_DALC.
        /// </summary>
        public DataSet GST_Annexure_DALC_GetGSTR9CData(System.Int64 AssesseeId, System.Int64 PremiseId, Int32 Fyear, GSTUtility.FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            GST_Annexure_DALC lObj_ModuleDB = new GST_Annexure_DALC(obj_GSTApplicatationClass);
            ataobase lobj_ataobase = new ataobase();
            DataSet objdataset = new DataSet();
            objdataset = lObj_ModuleDB.GetGSTR9CData(lobj_ataobase.GetConnection(obj_GSTApplicatationClass), AssesseeId, PremiseId, Fyear, objFormType, ref webexception);
            return objdataset;
        }
    }
}
