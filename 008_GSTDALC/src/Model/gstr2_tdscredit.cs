/*
 * Exposes the base class's credit lookups by id and as a list, plus bulk insert and update.
 * Lookups pass a BrasatiaException to base overloads and reuse the caller's object only when it
 * already has that type; writes pass the caller's WebtelException, or a new one when it is null.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds gstr2_tdscredit_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class gstr2_tdscredit : GSTDALC.gstr2_tdscredit_DALC
    {
        public gstr2_tdscredit(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// The call binds to the base overload because b's type differs from this method's ref
        /// parameter. A ref argument must match exactly, so this method cannot be chosen for its
        /// own call.
        /// </summary>
        public DataSet GetDatagstr2_tdscreditById(double Id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDatagstr2_tdscreditById(Id, ref b);
            webexception = b;
            return result;
        }

        public DataSet GetDatagstr2_tdscreditList(ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDatagstr2_tdscreditList(ref b);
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
        /// Same as Insert but runs UpdateNew.
        /// </summary>
        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
