using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_GSTRFilingSteps_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTRFilingSteps_BLL
    {
        static class GST_GSTRFilingSteps_DAL
        {
            public static bool InsertGST_GSTRFilingSteps(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_GSTRFilingSteps_DALC_InsertGST_GSTRFilingSteps", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetGST_GSTFillingStep(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AsseesseID, PremiseID, MonthId, Fyear, ReturnType, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStep", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetGST_GSTFillingStepall(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AsseesseID, PremiseID, MonthId, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepall", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static DataSet GST_GSTFillingStepallQtrly(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallQtrly", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GST_GSTFillingStepYearly(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AsseesseID, PremiseID, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepYearly", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetGST_GSTFillingLastFive(GetRemotClassObject remoteClient, long AsseesseID, long PremiseID, string Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AsseesseID, PremiseID, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingLastFive", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static DataSet GetGST_GSTFillingStepALL(GetRemotClassObject remoteClient, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { MonthId, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepALL", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public static bool DeleteWrongReturnFilingstaus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_GSTRFilingSteps_DALC_DeleteWrongReturnFilingstaus", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
        }
    }
}
