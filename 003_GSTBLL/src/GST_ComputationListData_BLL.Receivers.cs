/*
 * Connects GST_ComputationListData_BLL to the remote server object: dlObj makes an empty entity
 * and sends the serialized computation list data, and DataLoadObj reads it back. Both remote
 * wrappers create a BrasatiaException and pass it by ref to the server member. They then store its
 * ExceptionCarrier.AsWebtel conversion in the caller's out WebtelException.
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
    /// <summary>The server receivers of GST_ComputationListData_BLL, joined to the server object's members.</summary>
    public partial class GST_ComputationListData_BLL
    {
        static class dlObj
        {
            public static EntityPChild getParentChildEntity() { return new EntityPChild(); }
            public static gst_ComputationListData getGST_ComputationListDataEntity() { return new gst_ComputationListData(); }
            /// <summary>
            /// One call covers add and update, forwarding the bytes to the member named
            /// GST_ComputationListData_DALC_ComputationListDataRegister.
            /// </summary>
            public static bool AddUpdateComputationListData(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_ComputationListData_DALC_ComputationListDataRegister(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
        static class DataLoadObj
        {
            public static DataSet AssemblyTable() { return new DataSet(); }
            /// <summary>
            /// Keys are assessee, premise, financial year and month, plus a DealerType value passed
            /// through as is.
            /// </summary>
            public static DataSet GetDetailsFromComputationListData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, DealerType _DealerType, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetComputationListData(AssesseeId, PremiseId, Fyear, MonthId, _DealerType, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
