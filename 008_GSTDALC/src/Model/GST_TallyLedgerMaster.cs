/*
 * Exposes ledger-master lookups by id and as a list, plus a bulk insert, over the base class. All
 * of them keep one calling shape, in which the error object passed by reference comes back as the
 * one the base call used.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_TallyLedgerMaster_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_TallyLedgerMaster : GSTDALC.GST_TallyLedgerMaster_DALC
    {
        public GST_TallyLedgerMaster(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Resolves to the base overload rather than recursing: b is a BrasatiaException, and a ref
        /// argument must have exactly the parameter's type, so this method does not apply.
        /// </summary>
        public DataSet GetDatagst_TallyLedgerMasterById(double Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDatagst_TallyLedgerMasterById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDatagst_TallyLedgerMasterList(ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDatagst_TallyLedgerMasterList(ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// A null error object becomes a new one before InsertNew runs.
        /// </summary>
        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
