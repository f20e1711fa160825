using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_AddtionReductionMistmatch_DAL, joined to the server object's members.</summary>
            public static class GST_AddtionReductionMistmatch_DAL
            {
                public static GSTEntity.GSTR_AdditionReductionMismatchR2 AdditionReductionMismatch()
                {
                    return new GSTEntity.GSTR_AdditionReductionMismatchR2();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { bData, webexception };
                    bool result = RemoteByName.Call<bool>(remoteClient, "GST_AddtionReduction_DALC_Insert", args);
                    webexception = (BrasatiaException.BrasatiaException)args[1];
                    return result;
                }
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { AssesseeId, PremiseId, MonthId, Fyear, webexception };
                    DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_AddtionReduction_DALC_GetData", args);
                    webexception = (BrasatiaException.BrasatiaException)args[4];
                    return result;
                }
            }
        }
    }
}
