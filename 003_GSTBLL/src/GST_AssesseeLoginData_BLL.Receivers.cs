/*
 * Passes the login-data writes and reads of GST_AssesseeLoginData_BLL straight to the remote
 * client, with no checks or changes on the way. Each call gives the caller a new exception object,
 * which the remote member receives by ref and may fill or replace.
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
    /// <summary>The server receivers of GST_AssesseeLoginData_BLL, joined to the server object's members.</summary>
    public partial class GST_AssesseeLoginData_BLL
    {
        static class Data_GST_AssesseeLoginData
        {
            public static GST_AssesseeLoginData IntializeCurrentRecord() { return new GST_AssesseeLoginData(); }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssesseeLoginData_DALC_InsertGST_AssesseeLoginData(bData, ref webexception);
            }
            /// <summary>
            /// No key is passed, so which rows come back rests wholly on the remote member.
            /// </summary>
            public static DataSet GetAssessLoginData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssesseeLoginData_DALC_GetDataGST_AssesseeLoginDataList(ref webexception);
            }
        }
    }
}
