/*
 * Lets code holding an unbound GST_1RHSNSummary_OutSup_DALC reach the data methods. Each forwarder
 * builds a fresh instance from the given application object, makes one call on it and drops it, so
 * no state carries between calls. Every forwarder replaces a null webexception with a new
 * BrasatiaException first, so the worker never receives null. Only the DataSet and bool reads copy
 * the error object back into webexception; the two saves do not.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_1RHSNSummary_OutSup_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_1RHSNSummary_OutSup_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_1RHSNSummary_OutSup_DALC()
        {
        }

        /// <summary>
        /// Returns UpdateNew's bool unchanged.
        /// </summary>
        public bool GST_1RHSNSummary_OutSup_DALC_UpdateHSNSummary(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // e is typed as the base WebtelException because a ref argument must match the
            // parameter's type exactly. webexception is not reassigned afterwards, so an object
            // UpdateNew stores into e stays local.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_1RHSNSummary_OutSup_DALC(app).UpdateNew(entities, ref e);
        }

        /// <summary>
        /// Follows the same path as the update but calls InsertNew, including the base-typed local
        /// and no copy back.
        /// </summary>
        public bool GST_1RHSNSummary_OutSup_DALC_InsertGST_1RHSNSummary_OutSup(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_1RHSNSummary_OutSup_DALC(app).InsertNew(entities, ref e);
        }

        /// <summary>
        /// The five filters reach the list read unchanged and in this order: return type, month,
        /// financial year, assessee, premise.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupList(GSTApplicatationClass app, int pm_ReturnType, int pm_Month, int pm_Fyear, double pm_AssesseeId, double pm_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_1RHSNSummary_OutSup_DALC(app).GetDataGST_1RHSNSummary_OutSupList(pm_ReturnType, pm_Month, pm_Fyear, pm_AssesseeId, pm_PremiseId, ref e);
            // Copying e back means a caller that passed null receives the object the read actually
            // used.
            webexception = e;
            return result;
        }

        /// <summary>
        /// Reads one record by Id, with the same null replacement and copy-back as the list read.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetDataGST_1RHSNSummary_OutSupById(GSTApplicatationClass app, int Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_1RHSNSummary_OutSup_DALC(app).GetDataGST_1RHSNSummary_OutSupById(Id, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// This path takes long ids, where the list read takes doubles. The result is
        /// IsSavedQtrly's bool.
        /// </summary>
        public bool GST_1RHSNSummary_OutSup_DALC_IsSavedQtrly(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, int MonthId, int Rtype, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_1RHSNSummary_OutSup_DALC(app).IsSavedQtrly(AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// MonthId is a string here and is passed to GetQtrlyData as is.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetQtrlyData(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, string MonthId, int Rtype, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_1RHSNSummary_OutSup_DALC(app).GetQtrlyData(AssesseeId, PremiseId, Fyear, MonthId, Rtype, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Takes no month: only assessee, premise and financial year select the sales data.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetHSNFromSalesAnnual(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_1RHSNSummary_OutSup_DALC(app).GetHSNFromSalesAnnual(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The purchase counterpart of the annual sales read, with the same three keys and
        /// copy-back.
        /// </summary>
        public DataSet GST_1RHSNSummary_OutSup_DALC_GetHSNFromPurchaseAnnual(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_1RHSNSummary_OutSup_DALC(app).GetHSNFromPurchaseAnnual(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
    }
}
