using BrasatiaException;
using GSTEntity;
using GSTUtility;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System;

namespace GSTDALC
{
    /// <summary>The calls GetRemotClassObject.EwayBillAndAnnexure.cs makes with the connection (ataobase.GetConnection, the application object this DALC was built with) first, joined to this class's own methods.</summary>
    public partial class GST_SettingMaster_DALC
    {
        public Boolean ExecuteQuery(GSTApplicatationClass connection, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            return ExecuteQuery(AL, ref webexception);
        }

        public Boolean ExecuteDuplicateQuery(GSTApplicatationClass connection, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            return ExecuteDuplicateQuery(AL, ref webexception);
        }

        public DataSet GetDataSet(GSTApplicatationClass connection, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetDataSet(AL, ref webexception);
        }
    }
}
