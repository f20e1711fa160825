/*
 * Builds a request dictionary that names a database query object and, for the party list, an
 * update procedure, then passes it to DBAccess.SaveData and returns the resulting DataSet. The
 * object name is chosen from the shared settings on ApplicationRegistration_DALC: party master
 * type (Unregistered or any other), party level and application data type. Call arguments are
 * written into the name itself as a comma-separated list in parentheses. Each method resets the
 * instance field requestParams before filling it. Exceptions are caught and logged, so callers get
 * an empty DataSet back instead of an exception.
 */
using GSTEntity;
using GSTUtility;
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        #region GetDataPartylist_RegUnreg

        /// <summary>
        /// Adds two entries, a query object name and a procedure object name, both carrying the
        /// same argument list. LOCALPARTY passes no arguments, ASSESSEELEVEL passes (Assesseeid),
        /// and any other level passes (Assesseeid,PremiseId). For example, an unregistered
        /// premise-level call from BHARATKOSH with Assesseeid 12 and PremiseId 3 produces
        /// STP_GST_GETREGUNREG_ASSESSEEELV_DATA(12,3). If the application data type is neither
        /// BHARATKOSH nor WINFORM, neither entry is added.
        /// </summary>
        public DataSet GetDataPartylist_RegUnreg(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataSet = new DataSet();
            // requestParams is an instance field shared by every method here, so it is replaced
            // with a new dictionary. Dictionary.Add throws on a duplicate key, which would happen
            // if keys from an earlier call were still present.
            requestParams = new Dictionary<string, string>();

            try
            {
                // Unregistered parties use object names without the _REG suffix. Every other
                // master type falls through to the _REG names in the else branch.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Unregistered)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.LOCALPARTY:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_LOCALPARTY_DATA");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_LOCALPARTY");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_LOCALPARTY_WINFORM_DATA");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_LOCALPARTY_WINFORM");
                            }
                            break;

                        case PartyLevel.ASSESSEELEVEL:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                // The double is appended through its default string form, so 12.0
                                // becomes "12" inside the parentheses.
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEEELV_DATA" + "(" + Assesseeid + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEELV" + "(" + Assesseeid + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEE_WINFORM_DATA" + "(" + Assesseeid + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEE_WINFORM" + "(" + Assesseeid + ")");
                            }
                            break;

                        // Any level other than LOCALPARTY and ASSESSEELEVEL lands here and scopes
                        // the call to both the assessee and the premise.
                        default:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEEELV_DATA" + "(" + Assesseeid + "," + PremiseId + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEELV" + "(" + Assesseeid + "," + PremiseId + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEE_WINFORM_DATA" + "(" + Assesseeid + "," + PremiseId + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEE_WINFORM" + "(" + Assesseeid + "," + PremiseId + ")");
                            }
                            break;
                    }

                }
                else
                {
                    // Same level and application-type split as the unregistered branch, but
                    // against the _REG query and procedure names.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.LOCALPARTY:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_LOCALPARTY_REG_DATA");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_LOCALPARTY_REG");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_LOCALPARTY_WINFORM_REG_DATA");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_LOCALPARTY_WINFORM_REG");
                            }
                            break;

                        case PartyLevel.ASSESSEELEVEL:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEEELV_REG_DATA" + "(" + Assesseeid + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEELV_REG" + "(" + Assesseeid + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_ASSESSEE_WINFORM_REG_DATA" + "(" + Assesseeid + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEE_WINFORM_REG" + "(" + Assesseeid + ")");
                            }
                            break;

                        default:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                // At this level the query name uses PREMISEELV while the procedure
                                // name reuses the assessee-level _REG procedure, now with two
                                // arguments.
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_PREMISEELV_REG_DATA" + "(" + Assesseeid + "," + PremiseId + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEELV_REG" + "(" + Assesseeid + "," + PremiseId + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_PREMISE_WINFORM_REG_DATA" + "(" + Assesseeid + "," + PremiseId + ")");
                                requestParams.Add(ProcedureParameters.PROCEDUREOBJECTNAME, "STP_GST_UPDREGUNREG_ASSESSEE_WINFORM_REG" + "(" + Assesseeid + "," + PremiseId + ")");
                            }
                            break;
                    }

                }

                // SaveData receives the filled dictionary and assigns webexception through its out
                // parameter. Its returned DataSet replaces the empty one created at the start.
                dataSet = DBAccess.SaveData(this, requestParams, out webexception);
                log.EndMedium(BrasatiaError, METHOD_TYPE.SUCCESS);
            }
            catch (Exception exp)
            {
                // If anything above throws, dataSet is never reassigned, so the caller receives
                // the empty DataSet. webexception then keeps whatever SaveData last assigned, or
                // the caller's value if SaveData was never reached.
                log.EndMedium(BrasatiaError, METHOD_TYPE.EXCEPTION);
                Log2File.WriteIntoLogFile(BrasatiaError, exp.ToString());
            }
            return dataSet;
        }

        #endregion GetDataPartylist_RegUnreg

        #region GetDataPartylistbyID

        /// <summary>
        /// Looks up a single party by partymasterId. Only the party master type is consulted; party
        /// level and application data type are ignored. No procedure name is added. For example, a
        /// registered lookup with id 45 sends STP_GST_GETREGUNREG_REG_DATA(45).
        /// </summary>
        public DataSet GetDataPartylistbyID(double Assesseeid, double PremiseId, long partymasterId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataSet = new DataSet();
            requestParams = new Dictionary<string, string>();

            try
            {
                // Unregistered masters read through the UNREG query; all other types use the REG
                // query.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Unregistered)
                {
                    requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_UNREG_DATA" + "(" + partymasterId + ")");
                }
                else
                {
                    requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETREGUNREG_REG_DATA" + "(" + partymasterId + ")");
                }

                // Same SaveData hand-off and error handling as the party list method. A failure
                // leaves the empty DataSet as the result.
                dataSet = DBAccess.SaveData(this, requestParams, out webexception);
                log.EndMedium(BrasatiaError, METHOD_TYPE.SUCCESS);
            }
            catch (Exception exp)
            {
                log.EndMedium(BrasatiaError, METHOD_TYPE.EXCEPTION);
                Log2File.WriteIntoLogFile(BrasatiaError, exp.ToString());
            }
            return dataSet;
        }

        #endregion GetDataPartylistbyID

        #region GetDataPartylistSummaryGSTR1

        /// <summary>
        /// Builds a single query name whose argument list repeats the period and location values in
        /// a fixed positional order that the database object expects. Changing the order or count
        /// of values changes what each position means to that object. No procedure name is added
        /// here.
        /// </summary>
        public DataSet GetDataPartylistSummaryGSTR1(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet dataSet = new DataSet();
            requestParams = new Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Unregistered)
                {
                    // For unregistered masters every level uses the same B2B summary object, and
                    // the application data type is not checked. Only the argument count varies by
                    // level.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {

                        case PartyLevel.LOCALPARTY:
                            // Fourteen values in groups: Fyear, MonthId, Assesseeid, PremiseId,
                            // then Fyear, Assesseeid, PremiseId, MonthId, then Assesseeid,
                            // PremiseId, then Fyear, Assesseeid, PremiseId, MonthId.
                            requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BSUMMARY_LOCALPARTY_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + ")");

                            break;

                        case PartyLevel.ASSESSEELEVEL:
                            // Same fourteen values as the local-party case, with Assesseeid
                            // appended as a fifteenth.
                            requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BSUMMARY_LOCALPARTY_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + ")");

                            break;

                        default:
                            // Same as the assessee-level case, with PremiseId appended as a
                            // sixteenth value.
                            requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BSUMMARY_LOCALPARTY_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + ")");

                            break;

                    }
                }
                else
                {
                    // Registered masters read from the B2B voucher objects. For WINFORM, the
                    // literal text WINFORM is added as the final argument.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.LOCALPARTY:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                // Twelve values: three groups of Fyear, MonthId, Assesseeid,
                                // PremiseId, with the last two groups reordered to Fyear,
                                // Assesseeid, PremiseId, MonthId. For example, Fyear 1, MonthId 4,
                                // Assesseeid 12 and PremiseId 3 give (1,4,12,3,1,12,3,4,1,12,3,4).
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_LOCALPARTY_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                // Identical to the BHARATKOSH list except that WINFORM is added as
                                // a thirteenth value.
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_LOCALPARTY_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + ",WINFORM)");
                            }

                            break;

                        case PartyLevel.ASSESSEELEVEL:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                // The assessee-level voucher object takes the twelve values plus
                                // Assesseeid, thirteen in all.
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_ASSESSEEELV_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_ASSESSEEELV_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + ",WINFORM)");
                            }

                            break;

                        // Premise and any other level use the assessee-level voucher object,
                        // extended with both Assesseeid and PremiseId for fourteen values, or
                        // fifteen with WINFORM.
                        default:
                            if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.BHARATKOSH)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_ASSESSEEELV_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + ")");
                            }
                            else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationType.WINFORM)
                            {
                                requestParams.Add(DbObjectTypes.QUERYOBJECTNAME, "STP_GST_GETB2BVOUCHER_ASSESSEEELV_DATA" + "(" + Fyear + "," + MonthId + "," + Assesseeid + "," + PremiseId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Fyear + "," + Assesseeid + "," + PremiseId + "," + MonthId + "," + Assesseeid + "," + PremiseId + ",WINFORM)");
                            }

                            break;
                    }
                }

                // If the application data type matched no branch in the registered case, the
                // dictionary reaches SaveData with no query name.
                dataSet = DBAccess.SaveData(this, requestParams, out webexception);
                log.EndMedium(BrasatiaError, METHOD_TYPE.SUCCESS);
            }
            catch (Exception exp)
            {
                log.EndMedium(BrasatiaError, METHOD_TYPE.EXCEPTION);
                Log2File.WriteIntoLogFile(BrasatiaError, exp.ToString());
            }
            return dataSet;
        }

        #endregion GetDataPartylistSummaryGSTR1
    }
}
