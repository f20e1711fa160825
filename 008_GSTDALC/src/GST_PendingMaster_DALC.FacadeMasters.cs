/*
 * Forwards pending-master requests to a GST_PendingMaster_DALC built around the given application
 * object. Each call makes a new bound instance, so no state carries between calls and the
 * parameterless instance's own state is never read. Every method follows the same path: it puts a
 * new BrasatiaException in place of a null error argument, then passes that object by reference to
 * the bound method. The two deletes return nothing, so their outcome reaches the caller only
 * through that error object or an exception.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_PendingMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_PendingMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_PendingMaster_DALC()
        {
        }

        public DataSet DALC_ChkPendingDetailsData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // e is typed as WebtelException.WebtelException and is never copied back into
            // webexception. If the caller passes an object, the bound method writes into that same
            // object. If the caller passes null, the object made here is dropped on return and the
            // caller's variable stays null. Any replacement the bound method assigns to e is not
            // seen by the caller either.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PendingMaster_DALC(app).CheckPendingData(AssesseeId, PremiseId, fyear, MonthId, ref e);
        }

        public bool GST_PendingMaster_DALC_InsertPending(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PendingMaster_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet DALC_GetPendingMasterData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            // Unlike the detail calls around it, this one takes no month, only assessee, premise
            // and year.
            return new GST_PendingMaster_DALC(app).GetPendingMasterData(AssesseeId, PremiseId, fyear, ref e);
        }

        public DataSet DALC_GetPendingDetailsData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PendingMaster_DALC(app).GetPendingData(AssesseeId, PremiseId, fyear, MonthId, ref e);
        }

        public void DALC_DeleteDetailsData(GSTApplicatationClass app, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            new GST_PendingMaster_DALC(app).DeletePendingDetailsData(AssesseeId, PremiseId, fyear, MonthId, ref e);
        }

        /// <summary>
        /// Deletes by MasterId alone, where the detail delete above needs assessee, premise, year
        /// and month.
        /// </summary>
        public void DALC_DeletePendingMasterData(GSTApplicatationClass app, double MasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            new GST_PendingMaster_DALC(app).DeletePendingMasterData(MasterId, ref e);
        }
    }
}
