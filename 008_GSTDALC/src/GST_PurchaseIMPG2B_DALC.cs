/*
 * Builds one keyed, formatted query for a purchase lookup, either by record id or by assessee,
 * premise, year and month, passes the dictionary to the inherited ExecuteDataSet and returns the
 * DataSet it yields. Both methods follow the same sequence: reset lstQuery, add one entry,
 * execute, record a performance marker, and on any exception record an error marker and pass the
 * message to the inherited error handler instead of rethrowing here.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using BrasatiaException;
using System.Data.SqlClient;

namespace GSTDALC
{
    public partial class GST_PurchaseIMPG2B_DALC : BaseDALC
    {
        #region Class Constructor
        public GST_PurchaseIMPG2B_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass) { }
        #endregion

        #region Private Variables
        /// <summary>
        /// Replaced with a new dictionary at the start of every call, so entries from an earlier
        /// call never carry over.
        /// </summary>
        private Dictionary<string, string> lstQuery;
        #endregion
        #region All Get Functions

        public DataSet GetPurchaseImpg2B_ByID(long id, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsp_2b = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {
                #region Add Query
                // id is the only format argument, so the template can fill only index 0; a higher
                // placeholder index would make string.Format throw a FormatException, which the
                // catch below handles.
                lstQuery.Add("SELECT_PURCHAGEREGISTERIMPG", string.Format(GET_PURCHASE_IMPGLIST, id));

                #endregion
                dsp_2b = ExecuteDataSet(lstQuery, ref webexception);
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_END.ToString());
            }
            catch (Exception e)
            {
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_ERROR.ToString());
                objErrorHandler.HandleException(BrasatiaError, BrasatiaException.ErrorHandler.dlErrorMessage(e));
            }
            // If ExecuteDataSet threw, this is still the empty DataSet created at the start.
            return dsp_2b;
        }
        public DataSet GetPurchageIMPG_2BList(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsPurchageRegister2B = new DataSet();
            lstQuery = new Dictionary<string, string>();
            try
            {

                // MonthId above zero picks the per-month template with four arguments; zero or
                // negative picks the other template, formatted without MonthId.
                if (MonthId > 0)
                {




                    #region SELECT

                    lstQuery.Add("SELECT_PURCHAGEREGISTERIMPG",

            String.Format(Get_PurchageRegisterIMPG2B_BySupp, AssesseeId, PremiseId, Fyear, MonthId));

                    #endregion
                }
                else
                {
                    lstQuery.Add("SELECT_PURCHAGEREGISTERIMPG",

                                      String.Format(Get_PurchageRegisterIMPG2B2_BySupp, AssesseeId, PremiseId, Fyear));

                }

                dsPurchageRegister2B = ExecuteDataSet(lstQuery, ref webexception);
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_END.ToString());
            }
            catch (Exception e)
            {
                dpPerfomance.AddParameter(BrasatiaError, GSTConstants.PerfomanceType.GET_DALC_ERROR.ToString());
                objErrorHandler.HandleException(BrasatiaError, BrasatiaException.ErrorHandler.dlErrorMessage(e));
            }


            return dsPurchageRegister2B;

        }
        #endregion
    }
}
