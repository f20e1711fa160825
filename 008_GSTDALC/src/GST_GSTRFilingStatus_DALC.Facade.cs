/*
 * Lets a caller holding only the application object reach GST_GSTRFilingStatus_DALC's insert,
 * update, list, lookup and save-status check. It also offers one delete that runs on
 * GST_GSTRFilingSteps_DALC instead. Each method builds a new DALC from app and forwards its
 * arguments. Reads and the delete copy the error back through a local; insert and update do not.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_GSTRFilingStatus_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_GSTRFilingStatus_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_GSTRFilingStatus_DALC()
        {
        }

        public bool GST_GSTRFilingStatus_DALC_InsertGST_GSTRFilingStatus(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // InsertNew and UpdateNew take a WebtelException by ref, so for both the error goes
            // through a local of that type and webexception is left as passed.
            WebtelException.WebtelException e = webexception;
            return new GST_GSTRFilingStatus_DALC(app).InsertNew(stc, ref e);
        }

        public bool GST_GSTRFilingStatus_DALC_UpdateGST_GSTRFilingStatus(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception;
            return new GST_GSTRFilingStatus_DALC(app).UpdateNew(stc, ref e);
        }

        /// <summary>
        /// AssesseeID and PremiseID arrive as doubles, and Fyear comes before MonthID here, the
        /// reverse of CheckGSTRSaveStatus below.
        /// </summary>
        public DataSet GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusList(GSTApplicatationClass app, double AssesseeID, double PremiseID, int Fyear, int MonthID, string objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingStatus_DALC(app).GetDataGST_GSTRFilingStatusList(AssesseeID, PremiseID, Fyear, MonthID, objReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Id is a double, passed unchanged.
        /// </summary>
        public DataSet GST_GSTRFilingStatus_DALC_GetDataGST_GSTRFilingStatusById(GSTApplicatationClass app, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingStatus_DALC(app).GetDataGST_GSTRFilingStatusById(Id, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_GSTRFilingStatus_DALC_CheckGSTRSaveStatus(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingStatus_DALC(app).CheckGSTRSaveStatus(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Builds a GST_GSTRFilingSteps_DALC, not this class, and calls
        /// DeleteWrongReturnFilingstaus2; it takes no filter, so which rows go is up to that
        /// method.
        /// </summary>
        public bool DeleteWrongReturnFilingstaus(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            bool result = new GST_GSTRFilingSteps_DALC(app).DeleteWrongReturnFilingstaus2(ref e);
            webexception = e;
            return result;
        }
    }
}
