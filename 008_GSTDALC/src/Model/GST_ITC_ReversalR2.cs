/*
 * Exposes the base class's lookups by id and as a list, plus a bulk insert. The lookups pass a
 * BrasatiaException and the insert passes a WebtelException, and in each case the object used is
 * written back to the caller's reference.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_ITC_ReversalR2_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_ITC_ReversalR2 : GSTDALC.GST_ITC_ReversalR2_DALC
    {
        public GST_ITC_ReversalR2(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Binds to the base overload rather than to itself, because b's type differs from this
        /// method's ref parameter and ref arguments must match exactly.
        /// </summary>
        public DataSet GetDataGST_ITC_ReversalR2ById(double Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_ITC_ReversalR2ById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDataGST_ITC_ReversalR2List(ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataGST_ITC_ReversalR2List(ref b);
            webexception = b;
            return result;
        }

        /// <summary>
        /// The entity list goes to InsertNew unchanged, and its bool result is returned as is.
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
