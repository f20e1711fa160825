/*
 * Exposes GST_2ITCReceived_DALC's read and insert under the ref WebtelException signature the
 * remote caller uses. It converts to and from the BrasatiaException that the read needs.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_2ITCReceived_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST2ITCReceived : GSTDALC.GST_2ITCReceived_DALC
    {
        public GST2ITCReceived(GSTDALC.GSTApplicatationClass app) : base(app) { }

        public DataSet GetITCReceivedData(int MonthId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // A WebtelException that is not a BrasatiaException is not used here. It is replaced
            // by a new BrasatiaException, which is written back, so the caller's object is swapped
            // out.
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetData(MonthId, Fyear, ref b);
            webexception = b;
            return result;
        }

        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
