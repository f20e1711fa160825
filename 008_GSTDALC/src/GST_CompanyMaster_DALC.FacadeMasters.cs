/*
 * Forwards company and assessee calls made on an instance built with the parameterless
 * constructor. Each call builds a new GST_CompanyMaster_DALC from the given application object and
 * runs the method of the same stem on it. The premise count is the exception: it runs on a new
 * GST_PremiseMaster_DALC. The caller's error object is passed on, and a null argument gets a new
 * BrasatiaException that is used for that call alone.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_CompanyMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_CompanyMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_CompanyMaster_DALC()
        {
        }

        public bool GST_CompanyMaster_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).InsertNew(entities, ref e);
        }

        /// <summary>
        /// asseesseeid passes by ref straight through, so whatever IsPanExistBackup sets reaches
        /// the caller alongside the bool.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsPanExistBackup(GSTApplicatationClass app, string PanNo, ref int asseesseeid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).IsPanExistBackup(PanNo, ref asseesseeid, ref e);
        }

        /// <summary>
        /// This is the plain check, without the assessee id that the backup variant hands back.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsPanExist(GSTApplicatationClass app, string PanNo, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).IsPanExist(PanNo, ref e);
        }

        /// <summary>
        /// Three overloads share this name and are told apart by their arguments: none, one
        /// AssesseeId, or a user id with a user type. Each calls the GetAssesseeList overload that
        /// takes the same arguments.
        /// </summary>
        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).GetAssesseeList(ref e);
        }

        /// <summary>
        /// AssesseeId is a double here, while IsAssesseeUsed and UpdateDelFlag take a long.
        /// </summary>
        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(GSTApplicatationClass app, double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).GetAssesseeList(AssesseeId, ref e);
        }

        public DataTable GST_CompanyMaster_DALC_GetAssesseeList(GSTApplicatationClass app, long userID, int userType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).GetAssesseeList(userID, userType, ref e);
        }

        /// <summary>
        /// Both ids are doubles and are passed in the order assessee, then premise.
        /// </summary>
        public DataSet GST_CompanyMaster_DALC_GetPremiseData(GSTApplicatationClass app, double AsseesseID, double PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).GetPremiseData(AsseesseID, PremiseID, ref e);
        }

        /// <summary>
        /// res passes by ref straight through to IsAssesseeUsed, after the error object, in the
        /// same order as the callee.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsAssesseeUsed(GSTApplicatationClass app, long AssesseeId, ref BrasatiaException.BrasatiaException webexception, ref string res)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).IsAssesseeUsed(AssesseeId, ref e, ref res);
        }

        /// <summary>
        /// DelFlag is passed as given; no range is checked here.
        /// </summary>
        public bool GST_CompanyMaster_DALC_UpdateDelFlag(GSTApplicatationClass app, long AssesseeId, int DelFlag, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_CompanyMaster_DALC(app).UpdateDelFlag(AssesseeId, DelFlag, ref e);
        }

        /// <summary>
        /// Counts premises through a GST_PremiseMaster_DALC made from the same application object,
        /// not through a company instance.
        /// </summary>
        public int GST_CompanyMaster_DALC_GetAllPremiseCount(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetAllPremiseCount(ref e);
        }
    }
}
