/*
 * Offers the base class's company-list read, bulk insert and removal by id list under a signature
 * that carries a WebtelException by reference, written back after each call.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_TallyCompList_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_TallyCompList : GSTDALC.GST_TallyCompList_DALC
    {
        public GST_TallyCompList(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Forwards to the base GetComplist, whose name differs only in case.
        /// </summary>
        public DataSet GetCompList(ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetComplist(ref b);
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

        /// <summary>
        /// Ids arrive as an untyped ArrayList and go unchanged to the base RemoveRecord. The
        /// caller's error object is reused only if it already is a BrasatiaException; otherwise a
        /// new one replaces it.
        /// </summary>
        public bool Remove(System.Collections.ArrayList Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = RemoveRecord(Id, ref b);
            webexception = b;
            return result;
        }
    }
}
