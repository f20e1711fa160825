/*
 * Gives GST_CompanyList_BLL two nested static helpers between it and the remote server object:
 * dlObj creates empty company, premise and related entities and carries the write and check calls,
 * and DataLoadObj runs the reads. Each remote wrapper creates a fresh BrasatiaException and passes
 * it by ref to the matching GetRemotClassObject member with the caller's arguments. It then
 * converts what that variable holds afterward with ExceptionCarrier.AsWebtel and writes the result
 * into the caller's out WebtelException. The server's bool, DataTable or DataSet is returned
 * unchanged, and extra ref arguments such as an assessee id or a result string are passed straight
 * through, so any value the server writes into them reaches the caller.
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
    /// <summary>The server receivers of GST_CompanyList_BLL, joined to the server object's members.</summary>
    public partial class GST_CompanyList_BLL
    {
        static class dlObj
        {
            /// <summary>
            /// Each factory returns a new, empty entity on every call; none of them looks anything
            /// up on the server.
            /// </summary>
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static GST_CompanyList GetGST_CompanyMasterEntity() { return new GST_CompanyList(); }
            public static GST_PremiseMaster GetGST_PremiseMasterEntity() { return new GST_PremiseMaster(); }
            public static GST_BusinessPlace GetGST_BusinessPlaceEntity() { return new GST_BusinessPlace(); }
            public static GST_BussinessNature GetGST_BussinessNatureEntity() { return new GST_BussinessNature(); }
            public static GST_ExistingRegistration GetGST_ExistingRegistrationEntity() { return new GST_ExistingRegistration(); }
            public static GST_PremiseGoodServiceMaster GetGST_PremiseGoodServiceMasterEntity() { return new GST_PremiseGoodServiceMaster(); }
            public static GST_KMP GetGST_KMPEntity() { return new GST_KMP(); }
            /// <summary>
            /// A single wrapper serves both adding and updating, forwarding the serialized company
            /// bytes to the member named GST_CompanyMaster_DALC_Insert.
            /// </summary>
            public static bool AddUpdateCompany(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CompanyMaster_DALC_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Forwards to GST_CompanyMaster_DALC_IsPanExistBackup, not the IsPanExist member used
            /// below; asseesseeid goes by ref, so the caller's variable ends with whatever the
            /// server leaves in it.
            /// </summary>
            public static bool GetPanExist(GetRemotClassObject remoteClient, string PanNo, ref int asseesseeid, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CompanyMaster_DALC_IsPanExistBackup(PanNo, ref asseesseeid, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Checks a PAN with no id coming back; only the bool and the exception are returned.
            /// </summary>
            public static bool IsPanExist(GetRemotClassObject remoteClient, string PanNo, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CompanyMaster_DALC_IsPanExist(PanNo, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// The result string res comes last here but follows the exception in the server
            /// member's argument list; the wrapper reorders them, so callers pass res last.
            /// </summary>
            public static bool IsAssesseeUsed(GetRemotClassObject remoteClient, long AssesseeId, out WebtelException.WebtelException webexception, ref string res)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CompanyMaster_DALC_IsAssesseeUsed(AssesseeId, ref e, ref res);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// DelFlag is an int passed through unchecked, so its allowed values are set by the
            /// server member.
            /// </summary>
            public static bool UpdateDelFlag(GetRemotClassObject remoteClient, long AssesseeId, int DelFlag, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_CompanyMaster_DALC_UpdateDelFlag(AssesseeId, DelFlag, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class DataLoadObj
        {
            /// <summary>
            /// Returns a new DataSet with no tables.
            /// </summary>
            public static DataSet AssemblyTable() { return new DataSet(); }
            /// <summary>
            /// Three assessee list reads reach GST_CompanyMaster_DALC_GetAssesseeList overloads,
            /// chosen at compile time by argument types: none, a long user id with an int user
            /// type, or a double assessee id. The third wrapper is spelled GetAssesseList.
            /// </summary>
            public static DataTable GetAssesseeList(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataTable result = remoteClient.GST_CompanyMaster_DALC_GetAssesseeList(ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataTable GetAssesseeList(GetRemotClassObject remoteClient, long userID, int userType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataTable result = remoteClient.GST_CompanyMaster_DALC_GetAssesseeList(userID, userType, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataTable GetAssesseList(GetRemotClassObject remoteClient, double AssesseeId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataTable result = remoteClient.GST_CompanyMaster_DALC_GetAssesseeList(AssesseeId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            /// <summary>
            /// Premise data is looked up by assessee id and premise id, both passed as doubles.
            /// </summary>
            public static DataSet GetPremiseDetail(GetRemotClassObject remoteClient, double AsseesseID, double PremiseID, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_CompanyMaster_DALC_GetPremiseData(AsseesseID, PremiseID, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
