/*
 * Exposes premise-master operations on a parameterless GST_PremiseMaster_DALC: dashboard and
 * assigned lists, GSTIN lookups, insert and update, API and mail settings, yearly data and GSTIN
 * checks. Each call builds a new instance around the application object and returns what that
 * instance's method returns, so calls share no state. Most methods put a new BrasatiaException in
 * place of a null error argument before passing it by reference. The two premise checks that take
 * only the application object have no error object at all. Facade names do not always match the
 * method run: several map to differently named methods, and two carry a company-master prefix.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_PremiseMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_PremiseMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_PremiseMaster_DALC()
        {
        }

        public DataSet GST_PremiseMaster_DALC_GetPremiseListForDashboard(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            // As in each forwarding method here, e is not written back to webexception. A caller
            // that passes null gets no error object back, and only changes made inside an object
            // the caller supplied are visible to it.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetPremiseListForDashboard(ref e);
        }

        /// <summary>
        /// Takes no error object, so the caller learns the outcome only from the returned bool or
        /// an exception.
        /// </summary>
        public bool GST_PremiseMaster_DALC_CheckPremiseExist(GSTApplicatationClass app)
        {
            return new GST_PremiseMaster_DALC(app).CheckPremiseExist();
        }

        /// <summary>
        /// Also has no error object, and like the check above it takes nothing but the application
        /// object.
        /// </summary>
        public bool GST_PremiseMaster_DALC_CheckPremiseForAuditorVersion(GSTApplicatationClass app)
        {
            return new GST_PremiseMaster_DALC(app).CheckPremiseForAuditorVersion();
        }

        public bool GST_PremiseMaster_DALC_Insert(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).InsertNew(entities, ref e);
        }

        /// <summary>
        /// BusinessVerticalId is a long, while the flag and its enable date arrive as strings and
        /// reach UpdateAPIFlag unconverted.
        /// </summary>
        public bool GST_PremiseMaster_DALC_UpdateAPIFlag(GSTApplicatationClass app, long BusinessVerticalId, string APIFlag, string APIENABLEDATE, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).UpdateAPIFlag(BusinessVerticalId, APIFlag, APIENABLEDATE, ref e);
        }

        public DataSet GST_PremiseMaster_DALC_GetMailPremiseByGSTIN(GSTApplicatationClass app, string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetMailPremiseByGSTINDetails(GSTIN, ref e);
        }

        public DataSet GST_PremiseMaster_DALC_GetMailPremiseList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetMailPremiseListDetails(ref e);
        }

        /// <summary>
        /// All seven mail settings, including the port, are strings and are forwarded in this
        /// order. Swapping two of them still compiles, because they share a type.
        /// </summary>
        public bool GST_PremiseMaster_DALC_UpdateMailDetails(GSTApplicatationClass app, string GSTNNO, string MailID, string Password, string MailServer, string SSL, string PORT, string ServiceType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).UpdateMailDetails(GSTNNO, MailID, Password, MailServer, SSL, PORT, ServiceType, ref e);
        }

        public bool GST_PremiseMaster_DALC_ClearMailDetails(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).ClearMailDetails(ref e);
        }

        public bool GST_PremiseMaster_DALC_ClearMailDetailsByGSTIN(GSTApplicatationClass app, string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).ClearMailDetailsByGSTIN(GSTIN, ref e);
        }

        /// <summary>
        /// This GetAllPremiseList overload runs GetAllPremiseListWithAssesseeDetails, while the
        /// overload below that takes an AssesseeId runs GetAllPremiseList. The two are told apart
        /// only by their parameter lists.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseList(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetAllPremiseListWithAssesseeDetails(ref e);
        }

        /// <summary>
        /// userID and userType go straight to the view-return variant; the facade does not check
        /// them.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseListforViewreturn(GSTApplicatationClass app, long userID, int userType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetAllPremiseListWithAssesseeDetailsforViewreturn(userID, userType, ref e);
        }

        /// <summary>
        /// Narrows the list to one assessee: the double AssesseeId goes unchanged to
        /// GetAllPremiseList.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetAllPremiseList(GSTApplicatationClass app, double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetAllPremiseList(AssesseeId, ref e);
        }

        /// <summary>
        /// The facade name ends in ByPK, but it runs GetDataGST_PremiseMasterById with prmId
        /// unchanged.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByPK(GSTApplicatationClass app, double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetDataGST_PremiseMasterById(prmId, ref e);
        }

        /// <summary>
        /// assessessid is an int here, where other calls carry assessee ids as double or long;
        /// PremiseExists receives it as given.
        /// </summary>
        public bool GST_PremiseMaster_DALC_PremiseExists(GSTApplicatationClass app, string gstin, int assessessid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).PremiseExists(gstin, assessessid, ref e);
        }

        public DataSet GST_PremiseMaster_DALC_GetAssigedPremiseList(GSTApplicatationClass app, long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetAssignedPremiseListWithAssesseeDetails(UserId, ref e);
        }

        public DataSet GST_PremiseMaster_DALC_GetPremiseDataByGSTIN(GSTApplicatationClass app, string GSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetPremiseDataByGSTIN(GSTIN, ref e);
        }

        /// <summary>
        /// Mirrors the insert above: both take the same EntityPChild list, one running UpdateNew
        /// and the other InsertNew.
        /// </summary>
        public bool GST_PremiseMaster_DALC_Update(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).UpdateNew(entities, ref e);
        }

        /// <summary>
        /// Aseesseeid and premiseid are longs here, while the other premise and pending calls use
        /// doubles.
        /// </summary>
        public DataSet GST_PremiseMaster_DALC_GetDataYearly(GSTApplicatationClass app, long Aseesseeid, long premiseid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).GetDataYearly(Aseesseeid, premiseid, ref e);
        }

        /// <summary>
        /// Despite the GST_CompanyMaster_DALC prefix, this method and the next run on a
        /// GST_PremiseMaster_DALC instance. Renaming the premise DALC's methods must keep both in
        /// step.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsGstinExist(GSTApplicatationClass app, double AssesseeId, string GSTIN, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).IsGstinExist(AssesseeId, GSTIN, PremiseId, ref e);
        }

        /// <summary>
        /// Takes a state code instead of a GSTIN and returns the bool from
        /// IsGstinBlankMoreThenOneSameState.
        /// </summary>
        public bool GST_CompanyMaster_DALC_IsGstinBlankMoreThenOneSameState(GSTApplicatationClass app, double AssesseeId, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_PremiseMaster_DALC(app).IsGstinBlankMoreThenOneSameState(AssesseeId, StateCode, ref e);
        }
    }
}
