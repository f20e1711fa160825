/*
 * Lets a caller that holds only an application object reach GST_SettingMaster_DALC's setting and
 * purchase-action queries. Each method builds a new GST_SettingMaster_DALC from that object, runs
 * the matching instance method on it and returns the result. The parameterless constructor gives
 * the instance that does this forwarding. A null error object is replaced by a new
 * BrasatiaException, and every method except the insert writes that object back to the caller.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_SettingMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_SettingMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_SettingMaster_DALC()
        {
        }

        /// <summary>
        /// The instance is built per call and then dropped, so no state carries over between calls.
        /// The error object is typed as WebtelException here and is not written back. A caller that
        /// passes null gets null back, and if InsertNew replaces e with another object, the caller
        /// never sees it.
        /// </summary>
        public bool GST_SettingMaster_DALC_InsertGST_SettingMaster(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_SettingMaster_DALC(app).InsertNew(entities, ref e);
        }

        public DataSet GST_SettingMaster_DALC_GetDataGST_SettingMasterList(GSTApplicatationClass app, long pmb_AssessId, long pmb_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Same null replacement and write-back as the facade methods of GST_Returns_DALC.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_SettingMaster_DALC(app).GetDataGST_SettingMasterList(pmb_AssessId, pmb_PremiseId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_SettingMaster_DALC_GetPurchseActionStatus(GSTApplicatationClass app, long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            // Forwards to GetDataGST_GetPurchseActionStatus, passing RetPrd and IsForm2A2B
            // unchanged.
            DataSet result = new GST_SettingMaster_DALC(app).GetDataGST_GetPurchseActionStatus(pmb_AssessId, pmb_PremiseId, RetPrd, IsForm2A2B, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_SettingMaster_DALC_GetPurchseActionType(GSTApplicatationClass app, long pmb_AssessId, long pmb_PremiseId, int RetPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            // Forwards to GetDataGST_GetPurchseActionType; unlike the status query, it takes no
            // IsForm2A2B argument.
            DataSet result = new GST_SettingMaster_DALC(app).GetDataGST_GetPurchseActionType(pmb_AssessId, pmb_PremiseId, RetPrd, ref e);
            webexception = e;
            return result;
        }

        public DataSet SettingMaster_DALC_LoadSettingsLogData(GSTApplicatationClass app, long FromDate, long ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            // FromDate and ToDate are longs passed to LoadSettingsLogData as given, together with
            // year, month, assessee and premise.
            DataSet result = new GST_SettingMaster_DALC(app).LoadSettingsLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref e);
            webexception = e;
            return result;
        }
    }
}
