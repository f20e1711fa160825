/*
 * Lets a caller that holds only an unbound GST_GSTRFilingSteps_DALC run filing-step reads, an
 * insert and a delete for a given application object. Each public method builds a fresh
 * GST_GSTRFilingSteps_DALC(app) for that one call, passes its arguments through unchanged and
 * returns the inner result. No state carries from one call to the next, and the parameterless
 * instance itself never reaches the database. The error object travels by ref: every method except
 * the insert copies webexception into a local, passes the local by ref and writes it back, so the
 * caller gets whatever object the inner method left there.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_GSTRFilingSteps_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_GSTRFilingSteps_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_GSTRFilingSteps_DALC()
        {
        }

        /// <summary>
        /// The list goes to InsertNew exactly as given, so a null or empty list reaches it
        /// unchanged, and the bool returned is InsertNew's own answer.
        /// </summary>
        public bool GST_GSTRFilingSteps_DALC_InsertGST_GSTRFilingSteps(GSTApplicatationClass app, List<EntityPChild> stc, ref BrasatiaException.BrasatiaException webexception)
        {
            // The assignment compiles only because BrasatiaException derives from WebtelException,
            // which is the type InsertNew's ref parameter takes.
            WebtelException.WebtelException e = webexception;
            // Only the local e goes by ref, and nothing is written back afterwards. If InsertNew
            // replaces e, webexception still holds the object the caller passed in.
            return new GST_GSTRFilingSteps_DALC(app).InsertNew(stc, ref e);
        }

        /// <summary>
        /// This read takes no assessee or premise, only the month and the year, and passes both to
        /// the instance method of the same name.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallALL(GSTApplicatationClass app, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingStepallALL(MonthId, Fyear, ref e);
            // Writing e back means that if the inner method swapped in another error object, the
            // caller receives that one. A null passed in goes on as null, because nothing in this
            // file creates an error object.
            webexception = e;
            return result;
        }

        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStep(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingStep(AsseesseID, PremiseID, MonthId, Fyear, ReturnType, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetDataGST_GSTRFilingStepsList(ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_GSTRFilingSteps_DALC_GetDataGST_GSTRFilingStepsById(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetDataGST_GSTRFilingStepsById(Id, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// This overload differs from the instance method only by its app parameter. The inner call
        /// binds to the overload that takes just the error object, so the method does not call
        /// itself.
        /// </summary>
        public bool DeleteWrongReturnFilingstaus(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            bool result = new GST_GSTRFilingSteps_DALC(app).DeleteWrongReturnFilingstaus(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// monthidQuterly is passed beside MonthId in the same order, and nothing here checks how
        /// the two values relate.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepallQtrly(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingStepallQtrly(AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepall(GSTApplicatationClass app, long AsseesseID, long PremiseID, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingStepall(AsseesseID, PremiseID, MonthId, Fyear, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The yearly read takes no month, only the year together with the assessee and premise.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingStepYearly(GSTApplicatationClass app, long AsseesseID, long PremiseID, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingStepYearly(AsseesseID, PremiseID, Fyear, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Fyear is a string here, unlike the int year of the other reads, and it is passed on
        /// without parsing.
        /// </summary>
        public DataSet GST_GSTRFilingSteps_DALC_GetGST_GSTFillingLastFive(GSTApplicatationClass app, long AsseesseID, long PremiseID, string Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_GSTRFilingSteps_DALC(app).GetGST_GSTFillingLastFive(AsseesseID, PremiseID, Fyear, ref e);
            webexception = e;
            return result;
        }
    }
}
