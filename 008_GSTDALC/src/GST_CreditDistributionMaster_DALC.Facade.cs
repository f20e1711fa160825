/*
 * A separate, non-partial class under the name the caller builds, holding no state. Each method
 * makes a new GST_CreditDistribution_DALC from the application object passed in and runs the
 * matching method on it. A null error object is replaced by a new BrasatiaException that is used
 * for that call alone.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Masters.cs builds GST_CreditDistribution_DALC under (unbound, each call taking the
    /// application object), with the method names it calls, joined to that class's own methods.
    /// </summary>
    public class GST_CreditDistributionMaster_DALC
    {
        /// <summary>
        /// Inserts the entity list through InsertNew.
        /// </summary>
        public bool GST_CreditDistributionMaster_DALC_InsertCreditDistributionMaster(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CreditDistribution_DALC(app).InsertNew(entities, ref e);
        }

        /// <summary>
        /// The ids are doubles, forwarded to GetGetCreditDistributionData in the order master,
        /// assessee, premise.
        /// </summary>
        public DataSet DALC_GetCreditDistributionData(GSTApplicatationClass app, double CrDistributionMasterId, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CreditDistribution_DALC(app).GetGetCreditDistributionData(CrDistributionMasterId, AssesseeId, PremiseId, ref e);
        }

        /// <summary>
        /// Returns the DataSet that DeleteCreditDistributionChildData gives back, rather than a
        /// bool.
        /// </summary>
        public DataSet GST_CreditDistributionMaster_DALC_DeleteCreditDistributionChildData(GSTApplicatationClass app, double CrDistributionMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CreditDistribution_DALC(app).DeleteCreditDistributionChildData(CrDistributionMasterId, ref e);
        }

        /// <summary>
        /// MasterId is a long here, while the other calls take doubles.
        /// </summary>
        public bool GST_CreditDistributionMaster_DALC_IsISDMasterUsed(GSTApplicatationClass app, long MasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CreditDistribution_DALC(app).IsISDMasterUsed(MasterId, ref e);
        }
    }
}
