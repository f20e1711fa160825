/*
 * Chooses and formats up to two queries for settled notes, runs them together through the
 * inherited ExecuteDataSet and returns the resulting DataSet. The first, under key
 * SELECT_PURCHAGEREGISTERMASTER, depends on three static settings read from
 * ApplicationRegistration_DALC: the party master type (TaxPayer selects the plain templates, any
 * other type the _N ones), the party level (SEZGST, SEZIMPG or other) and the application data
 * type (Purchase or Purchase_drcr). The second, under SELECT_PURCHAGEREGISTERMASTER_SETTLED2B,
 * depends only on the data type and IsISD. Failures are logged and handed to the inherited error
 * handler rather than rethrown here.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography;
using BrasatiaException;
using GSTUtility;
using Validation;


namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Fyear and Monthid are each passed twice to every format call, and some templates also
        /// get AssesseeId and PremiseId again; a template referring to an index beyond the
        /// arguments supplied would make string.Format throw a FormatException, caught below.
        /// </summary>
        public System.Data.DataSet Get2B_SettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsPurchageRegister2B = new DataSet();
            // Dictionary.Add throws on a duplicate key; each key is added at most once per call
            // because the branches that add it are mutually exclusive.
            lstQuery = new Dictionary<string, string>();
            try
            {


                #region SELECT

                // The _N templates in the else branch take the same arguments in the same order as
                // their counterparts here.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.TaxPayer)
                {
                    // Party level is tested before data type, so for SEZGST or SEZIMPG with a data
                    // type other than Purchase or Purchase_drcr no first query is added and the
                    // general data-type branches below are not reached.
                    if (GSTConstants.GSTPartyLevel.SEZGST == ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            // Example: AssesseeId 5, PremiseId 2, Fyear 9, Monthid 4 give
                            // arguments 5, 2, 9, 9, 4, 4 for indexes 0 to 5.
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B_SEZGST, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                        }
                        else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B_SEZGST, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                        }
                    }
                    else if (GSTConstants.GSTPartyLevel.SEZIMPG == ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            // SEZIMPG templates get a seventh argument, AssesseeId again at index
                            // 6.
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B_SEZIMPG, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId));
                        }
                        else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B_SEZIMPG, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId));
                        }

                    }
                    else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        // Non-SEZ templates get eight arguments, repeating AssesseeId and
                        // PremiseId at indexes 6 and 7.
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId, PremiseId));
                    }
                    else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId, PremiseId));

                    }

                }

                else
                {

                    if (GSTConstants.GSTPartyLevel.SEZGST == ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B_SEZGST_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                        }
                        else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B_SEZGST_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                        }
                    }
                    else if (GSTConstants.GSTPartyLevel.SEZIMPG == ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B_SEZIMPG_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId));
                        }
                        else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                        {
                            lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B_SEZIMPG_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId));
                        }

                    }
                    else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterSettled2B_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId, PremiseId));


                    }
                    else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER",
        string.Format(Get_PurchageRegisterDRCRSettled2B_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid, AssesseeId, PremiseId));

                    }

                }
                // Chosen from the data type alone, independent of master type and party level; if
                // the data type is neither value, no second entry is added, and since the first is
                // skipped too, ExecuteDataSet receives an empty dictionary.
                if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase_drcr == ApplicationRegistration_DALC.ApplicationDatatype)
                {
                    // IsISD equal to 0 selects the _N document template; any other value,
                    // negatives included, selects _N1, and all four document templates take the
                    // same six arguments.
                    if (IsISD == 0)
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER_SETTLED2B",
        string.Format(Get_PurchaseRegisterDRCRSettledDocument_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                    }
                    else
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER_SETTLED2B",
        string.Format(Get_PurchaseRegisterDRCRSettledDocument_N1, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                    }
                }
                else if (GSTApplicatationClass.ApplicationDatatypeenum.Purchase == ApplicationRegistration_DALC.ApplicationDatatype)
                {
                    if (IsISD == 0)
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER_SETTLED2B",

   string.Format(Get_PurchaseRegisterSettledDocument_N, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                    }
                    else
                    {
                        lstQuery.Add("SELECT_PURCHAGEREGISTERMASTER_SETTLED2B",

string.Format(Get_PurchaseRegisterSettledDocument_N1, AssesseeId, PremiseId, Fyear, Fyear, Monthid, Monthid));
                    }
                }

                #endregion

                dsPurchageRegister2B = ExecuteDataSet(lstQuery, ref webexception);
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_END.ToString());
            }
            catch (Exception e)
            {
                // The exception is not rethrown here; what HandleException does decides whether
                // the caller sees it.
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_ERROR.ToString());
                objErrorHandler.HandleException(BrasatiaError, BrasatiaException.ErrorHandler.dlErrorMessage(e));
            }


            // If ExecuteDataSet threw, this is the empty DataSet created at the start.
            return dsPurchageRegister2B;
        }
    }
}
