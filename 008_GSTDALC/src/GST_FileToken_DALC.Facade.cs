/*
 * Lets a caller holding only the application object reach GST_FileToken_DALC's month and form-type
 * queries, its token queries, and its inserts and updates. Each method builds a new DALC from app
 * and calls the matching instance method with the same arguments in the same order, then returns
 * its result. Nothing carries over between calls, and the parameterless instance's own state is
 * never read. Query methods pass the error through a local and copy it back; the insert and update
 * methods do not copy it back.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) makes on an unbound GST_FileToken_DALC: each
    /// takes the application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_FileToken_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_FileToken_DALC()
        {
        }

        public DataSet GST_FileToken_DALC_GetCurrentMonthData(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Copying into e and back after the call means any error object the query method
            // assigns to its ref parameter reaches the caller.
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_FileToken_DALC(app).GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_FileToken_DALC_GetCurrentMonthDataByFormType(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, int Monthid, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_FileToken_DALC(app).GetCurrentMonthDataByFormType(AssesseeId, PremiseId, Fyear, Monthid, FormType, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_FileToken_DALC_GetToken(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_FileToken_DALC(app).GetToken(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The annual token takes no month or return module, only AssesseeId, PremiseId, Fyear and
        /// the return type.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetTokenAnnual(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, GSTUtility.ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_FileToken_DALC(app).GetTokenAnnual(AssesseeId, PremiseId, Fyear, obj_ReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same arguments as GST_FileToken_DALC_GetToken, but runs GetToken1 on the new instance.
        /// </summary>
        public DataSet GST_FileToken_DALC_GetToken1(GSTApplicatationClass app, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_FileToken_DALC(app).GetToken1(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref e);
            webexception = e;
            return result;
        }

        public bool GST_FileToken_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The local is typed WebtelException to match InsertNew's ref parameter and is never
            // copied back, so webexception stays the object the caller passed.
            WebtelException.WebtelException e = webexception;
            return new GST_FileToken_DALC(app).InsertNew(entities, ref e);
        }

        public bool GST_FileToken_DALC_Update(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // As in the insert, the error goes to UpdateNew through a WebtelException local that
            // is not copied back; only the bool result returns.
            WebtelException.WebtelException e = webexception;
            return new GST_FileToken_DALC(app).UpdateNew(entities, ref e);
        }
    }
}
