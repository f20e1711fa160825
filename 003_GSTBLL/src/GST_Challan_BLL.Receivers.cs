/*
 * Gives GST_Challan_BLL two nested static helpers that sit between it and the remote server
 * object: dlObj makes empty entities and sends add, update and delete requests, and DataLoadObj
 * runs the read queries. Every remote wrapper works the same way. It creates a fresh
 * BrasatiaException, passes it by ref to the matching GetRemotClassObject member along with the
 * caller's arguments, and hands whatever that variable holds afterward to
 * ExceptionCarrier.AsWebtel. The outcome is stored in the caller's WebtelException parameter, and
 * the server's return value comes back unchanged, so callers read the result and the exception
 * separately.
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
    /// <summary>The server receivers of GST_Challan_BLL, joined to the server object's members.</summary>
    public partial class GST_Challan_BLL
    {
        /// <summary>
        /// Each factory here builds a new, empty entity on every call, so two calls never return
        /// the same instance; the write wrappers take the record already serialized to bytes.
        /// </summary>
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static GST_Challan getChallanEntity() { return new GST_Challan(); }
            public static GST_ChallanDetails getChallanDetailsEntity() { return new GST_ChallanDetails(); }
            /// <summary>
            /// Returns the very row it is given rather than a new or copied one, so changes made
            /// through the result show up on the caller's object.
            /// </summary>
            public static EntityPChild getEntityPChildTOFill(EntityPChild row) { return row; }
            /// <summary>
            /// The bytes are sent as they are, with no serialization or checking here; the out
            /// exception is assigned on every normal return, even after success.
            /// </summary>
            public static bool AddChallan(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Challan_DALC_InsertChallanMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool UpdateChallan(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Challan_DALC_UpdateChallan(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool DeleteChallan(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.Challan_DALC_DeletChallan(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        /// <summary>
        /// These read wrappers take webexception by ref instead of out, so callers must assign
        /// their variable before the call; its incoming value is never read and is overwritten.
        /// </summary>
        static class DataLoadObj
        {
            /// <summary>
            /// Filters by assessee, premise, financial year and month; GetChallanList1 below drops
            /// the month and passes only the first three keys.
            /// </summary>
            public static DataSet GetChallanList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetChallanList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetChallanList1(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR2GetChallanList1(AssesseeId, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetLastChallanDetail(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GetLastChallanDetail(AssesseeId, PremiseId, Fyear, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetChallanDetail(GetRemotClassObject remoteClient, long ChallanId, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetChallanData(ChallanId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
