/*
 * Forwards the premise work of GST_PremiseMaster_BLL to the remote object through
 * DALC_GST_PrmissMaster. It inserts and updates serialized premises, reads premise lists, unit
 * codes, mail settings, account packages and yearly views, and checks or changes flags. Every
 * method exposes its error as an out exception, using one of two patterns. Most create that
 * exception object first and pass it to the server by reference. The rest fill a local server-side
 * exception object and convert it through ExceptionCarrier after the call returns, so callers see
 * the same out type either way.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_PremiseMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_PremiseMaster_BLL
    {
        /// <summary>
        /// Each method returns the server's result unchanged; none validates its arguments or
        /// catches exceptions.
        /// </summary>
        static class DALC_GST_PrmissMaster
        {
            /// <summary>
            /// The out parameter is assigned before the call because C# cannot pass an unassigned
            /// out parameter by ref. The server may then fill or replace it.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Takes the same serialized byte array as Insert but calls the server's update member.
            /// </summary>
            public static bool Update(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_Update(bData, ref webexception);
            }
            /// <summary>
            /// Takes no key, while SP_GST_ClearMailDetailsByGSTIN sends a GSTIN to narrow the call.
            /// </summary>
            public static bool SP_GST_ClearMailDetails(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_ClearMailDetails(ref webexception);
            }
            public static bool SP_GST_ClearMailDetailsByGSTIN(GetRemotClassObject remoteClient, string GSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_ClearMailDetailsByGSTIN(GSTIN, ref webexception);
            }
            /// <summary>
            /// Reads account packages through a server member outside the GST_PremiseMaster_DALC_
            /// naming used by most of this class.
            /// </summary>
            public static DataSet SP_GST_GetAccountPkg(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_GetAccountPkg(ref webexception);
            }
            /// <summary>
            /// Returns the server's count as an int; the count comes from a GST_CompanyMaster_DALC
            /// member rather than a premise one.
            /// </summary>
            public static int SP_GST_GetAllPremiseCount(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CompanyMaster_DALC_GetAllPremiseCount(ref webexception);
            }
            /// <summary>
            /// Overloaded by arity: this form takes no key, and the next adds an AssesseeId passed
            /// as a double.
            /// </summary>
            public static DataSet SP_GST_GetAllPremiseList(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetAllPremiseList(ref webexception);
            }
            public static DataSet SP_GST_GetAllPremiseList(GetRemotClassObject remoteClient, double AssesseeId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetAllPremiseList(AssesseeId, ref webexception);
            }
            public static DataSet SP_GST_GetAllUnitCode(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetAllUnitCode(ref webexception);
            }
            /// <summary>
            /// Uses a long UserId as the key and calls the server's assigned-premise list member.
            /// </summary>
            public static DataSet SP_GST_GetAssignedPremises(GetRemotClassObject remoteClient, long UserId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetAssigedPremiseList(UserId, ref webexception);
            }
            /// <summary>
            /// The premise id is a double here, while the unit-code readers take it as a long.
            /// </summary>
            public static DataSet SP_GST_GetData_ByPremiseMasterId(GetRemotClassObject remoteClient, double prmId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetDataGST_ByPremiseMasterId_DALC(prmId, ref webexception);
            }
            public static DataSet SP_GST_GetMailPremiseByGSTIN(GetRemotClassObject remoteClient, string GSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetMailPremiseByGSTIN(GSTIN, ref webexception);
            }
            public static DataSet SP_GST_GetMailPremiseList(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetMailPremiseList(ref webexception);
            }
            /// <summary>
            /// Uses the conversion pattern: the call fills a local server-side exception object,
            /// the result is held, and only then is the exception converted into the out parameter.
            /// If the call throws, the out parameter is never assigned, which C# allows because the
            /// method exits by exception.
            /// </summary>
            public static DataSet SP_GST_GetPremiseDataByBusVirticalCode(GetRemotClassObject remoteClient, string BusVirticalCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetPremiseDataByBusVirticalCode(BusVirticalCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet SP_GST_GetPremiseDataByGSTIN(GetRemotClassObject remoteClient, string GSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetPremiseDataByGSTIN(GSTIN, ref webexception);
            }
            /// <summary>
            /// Takes the same GSTIN argument as SP_GST_GetPremiseDataByGSTIN above, but calls the
            /// server's API variant and uses the conversion pattern instead of passing the out
            /// object by ref.
            /// </summary>
            public static DataSet SP_GST_GetPremiseDataByGSTINForAPI(GetRemotClassObject remoteClient, string GSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetPremiseDataByGSTINForAPI(GSTIN, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet SP_GST_GetPremiseListForDashboard(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetPremiseListForDashboard(ref webexception);
            }
            /// <summary>
            /// PremiseId and userCode are both long and passed in that order; the single-user
            /// variant below takes the same pair.
            /// </summary>
            public static DataSet SP_GST_GetUnitCode(GetRemotClassObject remoteClient, long PremiseId, long userCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetUnitCode(PremiseId, userCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet SP_GST_GetUnitCode_SingleUser(GetRemotClassObject remoteClient, long PremiseId, long userCode, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_PremiseMaster_DALC_GetUnitCode_SingleUser(PremiseId, userCode, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// The two overloads differ only in the id type. C# picks this one for a string
            /// argument and the next for a long or an int, since an int converts implicitly to long
            /// but not to string. res is passed to the server by ref, so the server can set it and
            /// the caller reads the new value.
            /// </summary>
            public static bool SP_GST_IsBusinessVerticalUsed(GetRemotClassObject remoteClient, string BusinessVerticalId, out BrasatiaException.BrasatiaException webexception, ref string res)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_PremiseMaster_DALC_IsBusinessVerticalUsed(BusinessVerticalId, ref e, ref res);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool SP_GST_IsBusinessVerticalUsed(GetRemotClassObject remoteClient, long BusinessVerticalId, out BrasatiaException.BrasatiaException webexception, ref string res)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_PremiseMaster_DALC_IsBusinessVerticalUsed(BusinessVerticalId, ref e, ref res);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Sends an assessee id and a state code to a GST_CompanyMaster_DALC member and returns
            /// its boolean.
            /// </summary>
            public static bool SP_GST_IsGstinBlankMoreThenOne(GetRemotClassObject remoteClient, double AssesseeId, string StateCode, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CompanyMaster_DALC_IsGstinBlankMoreThenOneSameState(AssesseeId, StateCode, ref webexception);
            }
            /// <summary>
            /// Passes userID and userType to the server's view-return list member; which premises
            /// come back is decided by the server.
            /// </summary>
            public static DataSet SP_GST_PortalGetAllPremiseList(GetRemotClassObject remoteClient, long userID, int userType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_GetAllPremiseListforViewreturn(userID, userType, ref webexception);
            }
            /// <summary>
            /// Passes gstin as a string and the assessee id as an int, and returns the server's
            /// boolean.
            /// </summary>
            public static bool SP_GST_PremiseExists(GetRemotClassObject remoteClient, string gstin, int assessessid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.PremiseExists(gstin, assessessid, ref webexception);
            }
            /// <summary>
            /// Sends a long id named BusinessVerticalId and an int DelFlag to the premise
            /// update-flag member, using the conversion pattern.
            /// </summary>
            public static bool SP_GST_UpdateDelFlag(GetRemotClassObject remoteClient, long BusinessVerticalId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_PremiseMaster_DALC_UpdateDelFlag(BusinessVerticalId, DelFlag, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Seven string settings go to the server in this exact order, starting with GSTNNO.
            /// The SSL and port values are strings, so no numeric or boolean check happens here.
            /// </summary>
            public static bool SP_GST_UpdateMailDetails(GetRemotClassObject remoteClient, string GSTNNO, string MailID, string Password, string MailServer, string SSL, string PORT, string ServiceType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_UpdateMailDetails(GSTNNO, MailID, Password, MailServer, SSL, PORT, ServiceType, ref webexception);
            }
            /// <summary>
            /// APIFlag and APIENABLEDATE are strings passed through unchanged, so their format is
            /// whatever the server accepts.
            /// </summary>
            public static bool SP_UpdateAPIFlag(GetRemotClassObject remoteClient, long BusinessVerticalId, string APIFlag, string APIENABLEDATE, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_PremiseMaster_DALC_UpdateAPIFlag(BusinessVerticalId, APIFlag, APIENABLEDATE, ref webexception);
            }
            /// <summary>
            /// Reads yearly premise data through the server's GetDataYearly member, using long
            /// assessee and premise ids.
            /// </summary>
            public static System.Data.DataSet SP_GST_GetPremiseYearView(GetRemotClassObject remoteClient, long Aseesseeid, long Premiseid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GetDataYearly(Aseesseeid, Premiseid, ref webexception);
            }
            /// <summary>
            /// Sends the assessee id, GSTIN and premise id, in that order, to a
            /// GST_CompanyMaster_DALC existence check; the premise id comes after the GSTIN, unlike
            /// in most readers here.
            /// </summary>
            public static bool SP_GST_IsValidGstin(GetRemotClassObject remoteClient, double AssesseeId, string GSTIN, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CompanyMaster_DALC_IsGstinExist(AssesseeId, GSTIN, PremiseId, ref webexception);
            }
        }
    }
}
