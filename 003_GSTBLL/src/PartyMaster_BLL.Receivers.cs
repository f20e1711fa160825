/*
 * Forwards PartyMaster_BLL's party, vendor and GSTR lookups and writes to members of
 * GetRemotClassObject. Each private method carries a different name from the server member it
 * calls. Nearly every forwarder creates a new WebtelException, passes it by reference to the
 * server call, and then stores ExceptionCarrier.AsBrasatia of it in the caller's BrasatiaException
 * argument, so callers deal with that one type. GetDataTable_Ref reads a binary-serialized DataSet
 * from bytes. VendorMaster_ADD and CopyProperty are small helpers the class calls on itself. None
 * of the forwarders reads or writes a field, so nothing carries over from one call to the next.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// The server receivers of PartyMaster_BLL, each joined to the server object's PartyMaster_*
    /// member it names under another name, and the row helpers the class calls on itself.
    /// </summary>
    public partial class PartyMaster_BLL
    {
        /// <summary>Nothing in this source sets it, so InsertPartyMasterdirect sends the list serialized.</summary>
        string LedgerNameV0;

        /// <summary>
        /// Returns the zero-based index that ArrayList.Add gave the item; for a list already
        /// holding two items the result is 2. Duplicates and null items are accepted, and a null
        /// list throws NullReferenceException.
        /// </summary>
        int VendorMaster_ADD(ArrayList list, object item) { return list.Add(item); }

        /// <summary>
        /// Passes row and entity to the CloneProperties helper in that order. That helper, not this
        /// method, decides which way property values move.
        /// </summary>
        void CopyProperty(EntityPChild row, object entity) { DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(row, entity); }

        /// <summary>The server hands some lists back as a binary-serialized DataSet.</summary>
        DataSet GetDataTable_Ref(byte[] data)
        {
            // Null or zero-length input returns a new DataSet with no tables instead of reaching
            // the formatter, so the caller sees Tables.Count as 0 rather than an exception.
            if (data == null || data.Length == 0)
                return new DataSet();
            // The stream wraps the given array and is disposed once Deserialize returns. A payload
            // that holds something other than a DataSet throws InvalidCastException at the cast,
            // and malformed bytes throw from Deserialize.
            using (MemoryStream stream = new MemoryStream(data))
                return (DataSet)new BinaryFormatter().Deserialize(stream);
        }

        /// <summary>
        /// Sends bData to the server's VendorMaster_DALC_InsertVendorMaster member and returns its
        /// boolean unchanged.
        /// </summary>
        bool Vendor_Update(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            // A new WebtelException is made on every call because the server member fills one by
            // reference.
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.VendorMaster_DALC_InsertVendorMaster(bData, ref e);
            // The conversion runs only after the server call returns. If that call throws, the
            // caller's webexception keeps its earlier value and the exception propagates.
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// This byte-array overload passes serialized party data to
        /// PartyMaster_DALC_InsertPartyMaster.
        /// </summary>
        bool GSTR_BLL_InsertParty(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_InsertPartyMaster(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// This list overload passes the GST_PartyMaster objects themselves to
        /// PartyMaster_DALC_InsertPartyMasterDirect. The argument type the caller holds picks the
        /// overload at compile time.
        /// </summary>
        bool GSTR_BLL_InsertParty(GetRemotClassObject remoteClient, List<GST_PartyMaster> Partylist, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_InsertPartyMasterDirect(Partylist, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls PartyMaster_DALC_InsertPartyMasterDirectbyte1. This is a different server member
        /// from the byte-array GSTR_BLL_InsertParty overload, even though both take bytes.
        /// </summary>
        bool GSTR_BLL_InsertPartydirect(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_InsertPartyMasterDirectbyte1(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls GSTRRemote_CHECDATAEXITS rather than a PartyMaster_* member, passing the assessee,
        /// premise and party ids as long.
        /// </summary>
        bool GSTRFILE_GSTRBLL_CHECDATAEXITS(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, long PartyMasterid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GSTRRemote_CHECDATAEXITS(Assesseeid, PremiseId, PartyMasterid, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends bData to PartyMaster_DALC_UpdatePartyMaster; the true or false result comes back
        /// from the server unchanged.
        /// </summary>
        bool PartyMaster_Update(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_UpdatePartyMaster(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Ids travel as double in this and several other lookups. Whole numbers up to 2^53 convert
        /// exactly, so an id of 1024 reaches the server as 1024.0.
        /// </summary>
        DataSet GetPartyList_NewTemp(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist_New(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Returns the raw bytes from PartyMaster_DALC_GetDataPartylist rather than a DataSet,
        /// leaving any decoding to the caller.
        /// </summary>
        byte[] GetPartyList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            byte[] result = remoteClient.PartyMaster_DALC_GetDataPartylist(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls the server's GetDataPartylistMerge. The register variant below uses the separate
        /// member GetDataPartylistRemote_MergeRegister.
        /// </summary>
        DataSet GetDataPartylistMergePartyRsultAPI(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetDataPartylistMerge(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetDataPartylistBLL_MergeRegister(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetDataPartylistRemote_MergeRegister(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to PartyMaster_DALC_GetDataPartylist_onlyid_tin_name with the same two double ids.
        /// </summary>
        DataSet GetPartyList_TINID(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist_onlyid_tin_name(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Adds an int Fyear after the two ids for PartyMaster_DALC_GetDataPartylist2AUnMapped.
        /// </summary>
        DataSet GetPartyList2AUnMapped(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist2AUnMapped(Assesseeid, PremiseId, Fyear, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The plain 2A list and its two after-update variants (general and CDN) call three
        /// separate server members; this layer adds nothing between them.
        /// </summary>
        DataSet GetPartyListGet2A(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistGet2A(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetPartyListGet2AAfterUpdate(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistGet2AAfterUpdate(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetPartyListGet2ACDNAfterUpdate(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistGet2ACDNAfterUpdate(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to PartyMaster_DALC_GetDataPartylist_Reg.
        /// </summary>
        DataSet GetPartyList_Reg(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist_Reg(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls PartyMaster_DALC_GetDataPartylistForGSTR2B with the assessee and premise ids.
        /// </summary>
        DataSet GetPartyListGet2B(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistForGSTR2B(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends double assessee and premise ids with a long party id, matching the server member's
        /// parameter types.
        /// </summary>
        DataSet Get_PartyList_ByIDAPI(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, long partymasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistbyID(Assesseeid, PremiseId, partymasterId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Monthly summary that sends Fyear and one MonthId ahead of the ids, in the order the
        /// server member declares.
        /// </summary>
        DataSet GetPartyListSummaryGSTR1(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetDataPartylistSummaryGSTR1(Fyear, MonthId, Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Quarterly summary that sends a start month and an end month instead of one month. For
        /// example, Str_MonthId 4 and End_MonthId 6 go through as given, with no check here on
        /// their order.
        /// </summary>
        DataSet GetPartyListSummaryGSTR1Qtrly(GetRemotClassObject remoteClient, int Fyear, int Str_MonthId, int End_MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetDataPartylistSummaryGSTR1Qtrly(Fyear, Str_MonthId, End_MonthId, Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Looks a party up by an int id alone, with no assessee or premise id.
        /// </summary>
        DataSet GetPartyList_ById(GetRemotClassObject remoteClient, int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataParty_ById(prmPartyId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Takes only the assessee and premise ids, with no party id. What
        /// PartyMaster_DALC_DeletePartyMaster removes for that pair is decided by the server
        /// member.
        /// </summary>
        bool PartyMaster_Delete(GetRemotClassObject remoteClient, double AsseesseID, double PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_DeletePartyMaster(AsseesseID, PremiseID, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Passes party code, GSTIN and unit code exactly as given; null or empty strings are not
        /// checked here.
        /// </summary>
        DataSet GetPartyUnitCodeExist(GetRemotClassObject remoteClient, string PartyCode, string PartyGSTIN, string UnitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_CheckPartyUnitCodeExist(PartyCode, PartyGSTIN, UnitCode, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The exception argument comes before PartyCode, mirroring
        /// API_PartyMaster_DALC_GetDataPartylist, so callers pass PartyCode last.
        /// </summary>
        DataSet API_GetPartyList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception, string PartyCode)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.API_PartyMaster_DALC_GetDataPartylist(Assesseeid, PremiseId, ref e, PartyCode);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Vendor list for one assessee and premise, from PartyMaster_DALC_GetDataVendorlist.
        /// </summary>
        DataSet GetVendorList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataVendorlist(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Fetches the GSTIN data for one vendorMasterId, with all three ids passed as long.
        /// </summary>
        DataSet GSTRBLLForVendor_GETGST(GetRemotClassObject remoteClient, long asseesseID, long premiseID, long vendorMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataParyGstin_ByVendorID(asseesseID, premiseID, vendorMasterId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Checks a party code within one assessee and premise through
        /// PartyMaster_DALC_CheckPartyCode. It returns the server's DataSet, not a boolean.
        /// </summary>
        DataSet GetPartyMaster_PartyCode(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, string args_PartyCode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_CheckPartyCode(AsseesseID, PremiseID, args_PartyCode, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Passes the caller's procedure name and form name to the server unchanged, along with the
        /// invoice id.
        /// </summary>
        DataSet GetPartyList_ByUSPName(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, long _InvoiceId, string ProcName, string FormName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist_ByUSPName(Assesseeid, PremiseId, _InvoiceId, ProcName, FormName, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// This and GetPartyListByParty share one signature but call separate server members.
        /// ColumnName and PartyName go through as given.
        /// </summary>
        DataSet GetPartyListByPartyNew(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, string PartyName, string ColumnName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistByPartyNew(Assesseeid, PremiseId, PartyName, ColumnName, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetPartyListByParty(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, string PartyName, string ColumnName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylistByParty(Assesseeid, PremiseId, PartyName, ColumnName, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends the whole ArrayList to PartyMaster_DALC_UpdatepartyName in one call, without
        /// checking it first.
        /// </summary>
        bool Update_PartyName(GetRemotClassObject remoteClient, ArrayList LstParty, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_UpdatepartyName(LstParty, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Arguments go as party code, GSTIN, then the two long ids, and the server's boolean is
        /// returned unchanged.
        /// </summary>
        bool IsGSTINExist(GetRemotClassObject remoteClient, string PartyCode, string GSTIN, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_IsGSTINExist(PartyCode, GSTIN, AssesseeId, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Forwards Query to PartyMaster_DALC_UpdatePartyMasterData exactly as received; nothing
        /// here builds or alters the string.
        /// </summary>
        bool UpdatePartyMasterData(GetRemotClassObject remoteClient, string Query, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_UpdatePartyMasterData(Query, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet CheckPartyExist(GetRemotClassObject remoteClient, string PartyCode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_CheckPartyExist(PartyCode, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Returns the server's int result for the party id; this layer gives the number no meaning
        /// of its own.
        /// </summary>
        int IsExistParty_InOtherTbl(GetRemotClassObject remoteClient, int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            int result = remoteClient.PartyMaster_DALC_IsExistParty_InOtherTbl(prmPartyId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Passes the ReturnType value through together with the year and month.
        /// </summary>
        DataSet GetSpecificPartyList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int FYear, int MonthId, ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetSpecificPartylist(Assesseeid, PremiseId, FYear, MonthId, objReturnType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends GSTINList as one string; any splitting of it happens on the server.
        /// </summary>
        DataSet GetSelectedPartyList(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int FYear, int MonthId, string GSTINList, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetSelectedParty(Assesseeid, PremiseId, FYear, MonthId, GSTINList, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls PartyMaster_DALC_IfPartyExists with all three long ids and the GSTIN.
        /// </summary>
        bool IsPartyExist(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, long PartyMasterId, string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.PartyMaster_DALC_IfPartyExists(AssesseeId, PremiseId, PartyMasterId, GSTIN, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends an ArrayList of arguments and returns the DataSet from
        /// PartyMaster_DALC_IsTransactionExistForParty.
        /// </summary>
        DataSet IsTransactionExistForParty(GetRemotClassObject remoteClient, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_IsTransactionExistForParty(AL, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls the server's GetDataDashBorad with the procedure name, year, month and state code.
        /// </summary>
        DataSet GET_DATA_GSTRINFO(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int args_fyear, string ProcName, int args_month, string args_statecode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetDataDashBorad(Assesseeid, PremiseId, args_fyear, ProcName, args_month, args_statecode, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetPartyList_RegUnreg(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.PartyMaster_DALC_GetDataPartylist_RegUnreg(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Sends the parties to merge as a byte array next to the primary party's int id, so the
        /// caller must serialize them first.
        /// </summary>
        bool GstBLL_MergeParty(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int PrimaryPartyid, byte[] MergePartyByte, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GstRemote_MergeParty(AssesseeId, PremiseId, PrimaryPartyid, MergePartyByte, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Asks the server by assessee id alone, with no premise id.
        /// </summary>
        bool GstBLL_PurchaseDataExits(GetRemotClassObject remoteClient, long AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.GstRemote_PurchaseDataExits(AssesseeId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Another byte-array result, this one from PartyMaster_DALC_GetPartyList with long ids.
        /// </summary>
        byte[] GetvAllDBParty_List(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            byte[] result = remoteClient.PartyMaster_DALC_GetPartyList(Assesseeid, PremiseId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        DataSet GetPartyListByPartyNewSEZ(GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, string PartyName, string ColumnName, string PartyGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            // The only forwarder in this class that passes the caller's BrasatiaException straight
            // to the server by reference, with no WebtelException and no conversion. This works
            // because that server member takes the BrasatiaException type itself.
            return remoteClient.PartyMaster_DALC_GetDataPartylistByPartyNewSEZ(Assesseeid, PremiseId, PartyName, ColumnName, PartyGSTIN, ref webexception);
        }
    }
}
