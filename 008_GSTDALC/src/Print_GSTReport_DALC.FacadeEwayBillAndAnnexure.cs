using BaseApp;
using GSTUtility;
using MySql.Data.MySqlClient;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class Print_GSTReport_DALC
    {
        public bool UpdateGSTR6Data(GSTApplicatationClass connection, long GSTAsseessId, long GSTPremiseId, int Fyear, int StartMonth, string TxnId, String ProcName, ref BrasatiaException.BrasatiaException webexception)
        {
            return UpdateGSTR6Data(GSTAsseessId, GSTPremiseId, Fyear, StartMonth, TxnId, ProcName, ref webexception);
        }

        public DataSet GSTR6JsonGenerateNew(GSTApplicatationClass connection, int Fyear, int StartMonth, string ProcName, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return GSTR6JsonGenerate(Fyear, StartMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
