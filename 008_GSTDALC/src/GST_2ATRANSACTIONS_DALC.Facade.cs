/*
 * Forwards two 2A transaction calls under this class name to a GST_2ATransactions_DALC built from
 * the given application object. Unlike the summary forwarders, these pass webexception on as
 * given, null included.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) builds GST_2ATransactions_DALC under: each
    /// call takes the application object and runs on a GST_2ATransactions_DALC built for it.
    /// </summary>
    public class GST_2ATRANSACTIONS_DALC
    {
        public bool GST_2ATRANSACTIONS_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // Typed as the base WebtelException so it can be passed by ref to InsertNew. Nothing
            // is copied back to webexception.
            WebtelException.WebtelException e = webexception;
            return new GST_2ATransactions_DALC(app).InsertNew(stc, ref e);
        }

        public DataSet GST_2ATRANSACTIONS_DALC_Get2ATransData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_2ATransactions_DALC(app).Get2ATransData(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref e);
            // Hands back whatever Get2ATransData left in e.
            webexception = e;
            return result;
        }
    }
}
