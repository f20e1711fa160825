/*
 * Lets a caller holding only the application object reach GST_GSTRFilingModuleSteps_DALC. It can
 * insert steps, read submit and filing status, update a step by reference id, and read step lists,
 * submit responses and submit-filing checks. Each method builds a new DALC from app and forwards
 * its arguments in order, so nothing is shared between calls. Query and update methods copy the
 * error back through a local; the insert does not. GetSubmit_FilingStatus also passes its two out
 * values straight through.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_GSTRFilingModuleSteps_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_GSTRFilingModuleSteps_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_GSTRFilingModuleSteps_DALC()
        {
        }

        public bool GST_GSTRFilingModuleSteps_DALC_InsertGST_GSTRFilingModuleSteps(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // The WebtelException local matches InsertNew's ref parameter and is not copied back
            // to webexception.
            WebtelException.WebtelException e = webexception;
            return new GST_GSTRFilingModuleSteps_DALC(app).InsertNew(stc, ref e);
        }

        /// <summary>
        /// Filed and Submit are out parameters handed directly to the instance method, which must
        /// assign them before it returns normally; their values reach the caller unchanged,
        /// alongside the bool result.
        /// </summary>
        public bool GetSubmit_FilingStatus(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out int Filed, out int Submit, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            bool result = new GST_GSTRFilingModuleSteps_DALC(app).GetSubmit_FilingStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out Filed, out Submit, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Calls the GetSubmitStatusDS overload that takes no quarterly month.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetSubmitStatusDS(AsseesseID, PremiseID, MonthId, Fyear, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Reaches a second GetSubmitStatusDS overload that takes monthidQuterly after Fyear;
        /// nothing of the 3B suffix is passed on except that extra month.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetSubmitStatusDS3B(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetSubmitStatusDS(AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// RefID, Status and StatusCode go as strings to UpdateGSTRFilingModuleStepsList_ByUSPName;
        /// nothing is parsed or checked here, and the bool is that method's result.
        /// </summary>
        public bool GST_GSTRFilingModuleSteps_DALC_UpdateGST_GSTRFilingModuleSteps(GSTApplicatationClass app, string RefID, string Status, string StatusCode, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            bool result = new GST_GSTRFilingModuleSteps_DALC(app).UpdateGSTRFilingModuleStepsList_ByUSPName(RefID, Status, StatusCode, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// ReturnType and Action are forwarded as given to GetGSTRSubmitDataResponse.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetGSTRSubmitDataResponse(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetGSTRSubmitDataResponse(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Takes no filter; the list is whatever GetDataGST_GSTRFilingModuleStepsList returns.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetDataGST_GSTRFilingModuleStepsList(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Id is a long, passed unchanged to GetDataGST_GSTRFilingModuleStepsById.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsById(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetDataGST_GSTRFilingModuleStepsById(Id, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same key as GetSubmit_FilingStatus without the out values: assessee, premise, MonthId,
        /// Fyear and return type, with MonthId before Fyear.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_GetDataGST_GSTRFilingModuleStepsStatus(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).GetDataGST_GSTRFilingModuleStepsStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Takes the same six values as GetGSTRSubmitDataResponse but runs
        /// CheckGSTRSubmitFillingStatus on them.
        /// </summary>
        public DataSet GST_GSTRFilingModuleSteps_DALC_CheckGSTRSubmitFillingStatus(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingModuleSteps_DALC(app).CheckGSTRSubmitFillingStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, ref e);
            webexception = e;
            return result;
        }
    }
}
