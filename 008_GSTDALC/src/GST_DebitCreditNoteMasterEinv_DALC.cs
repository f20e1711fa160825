/*
 * Reads debit/credit note data for one assessee and premise in a financial year. GetDbCrList adds
 * two keyed condition entries, and GetDebitCreditNoteMasterData adds at most one. Each method
 * rebuilds the shared condition dictionary and concatenates its numeric arguments between fixed
 * EncodedResourceLoaderSecondary.cbv fragments. It then hands the dictionary to
 * DataSetQuery.ExecuteDataSet with this instance and returns the resulting DataSet. Exceptions are
 * caught and logged, which leaves the empty DataSet created up front as the result.
 */
using System;
using System.Collections.Generic;
using System.Data;

using WebtelException;
using GSTUtility;
using WebGSTUtil;
using GSTEntity;
using Support;

namespace GSTDALC
{
    public partial class GST_DebitCreditNoteMasterEinv_DALC : BaseDALC
    {
        Dictionary<string, string> csnWhereConditionCol;


        public GST_DebitCreditNoteMasterEinv_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// Builds two condition entries under different keys, with the arguments placed between cbv
        /// fragments. For example, Assesseeid 10, PremiseId 3, Fyear 2018 and MonthId 5 put 10, 3,
        /// 2018 and 5 into each string. With MonthId 0, only 10, 3 and 2018 appear.
        /// </summary>
        public DataSet GetDbCrList(long Assesseeid, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds_selectModuleMaster = EmptyDataSet();
            csnWhereConditionCol = DALCHelper.InitializeConditionDictionary();

            try
            {
                #region Code for Getting All Master List

                // Only a positive MonthId adds the month fragment; zero or a negative value leaves
                // the month out of both strings.
                if (MonthId > GSTConstants.i_ZERO)
                {
                    // The two entries differ in their key, their prefix fragment and the separator
                    // after Assesseeid, but share the Fyear, MonthId and closing fragments.
                    csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(558206), EncodedResourceLoaderSecondary.cbv(558265) + Assesseeid + EncodedResourceLoaderSecondary.cbv(3767) + PremiseId + EncodedResourceLoaderSecondary.cbv(7239) + Fyear + EncodedResourceLoaderSecondary.cbv(144443) + MonthId + EncodedResourceLoaderSecondary.cbv(196291));

                    csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(559711), EncodedResourceLoaderSecondary.cbv(559772) + Assesseeid + EncodedResourceLoaderSecondary.cbv(145068) + PremiseId + EncodedResourceLoaderSecondary.cbv(7239) + Fyear + EncodedResourceLoaderSecondary.cbv(144443) + MonthId + EncodedResourceLoaderSecondary.cbv(196291));
                }

                else
                {
                    // Same two keys as the month branch, with the MonthId fragment and value
                    // dropped and the closing fragment following Fyear directly.
                    csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(558206), EncodedResourceLoaderSecondary.cbv(558265) + Assesseeid + EncodedResourceLoaderSecondary.cbv(3767) + PremiseId + EncodedResourceLoaderSecondary.cbv(7239) + Fyear + EncodedResourceLoaderSecondary.cbv(196291));

                    csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(559711), EncodedResourceLoaderSecondary.cbv(559772) + Assesseeid + EncodedResourceLoaderSecondary.cbv(145068) + PremiseId + EncodedResourceLoaderSecondary.cbv(7239) + Fyear + EncodedResourceLoaderSecondary.cbv(196291));
                }

                ds_selectModuleMaster = DataSetQuery.ExecuteDataSet(this, csnWhereConditionCol, ref webexception);

                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1100));

                #endregion

            }
            catch (Exception ex)
            {

                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1009));
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));


            }

            return ds_selectModuleMaster;

        }
        /// <summary>
        /// Builds a single condition entry from AsseseeId, Premiseid, Fyear and Monthid, but only
        /// when the year/month test below passes.
        /// </summary>
        public DataSet GetDebitCreditNoteMasterData(Int64 AsseseeId, Int64 Premiseid,int Fyear,int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet ds_SelectCreditDbitNSoteDetails = EmptyDataSet();
            csnWhereConditionCol = DALCHelper.InitializeConditionDictionary();

            try
            {
                #region Code for Getting All Master List
                // Passes for any Fyear above 2016, and for Fyear 2016 only with Monthid 2, 3 or 4.
                // For example, 2016 with Monthid 5 fails, while 2017 with Monthid 1 passes.
                if ((Fyear == 2016 && (Monthid == 2 || Monthid == 3 || Monthid == 4)) || Fyear > 2016)
                {
                    csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(2497), EncodedResourceLoaderSecondary.cbv(560818) + AsseseeId + EncodedResourceLoaderSecondary.cbv(386421) + Premiseid + EncodedResourceLoaderSecondary.cbv(86278) + Fyear + EncodedResourceLoaderSecondary.cbv(86305) + Monthid + EncodedResourceLoaderSecondary.cbv(519344));
                }

                // Runs even when the test failed, in which case the query gets only what
                // InitializeConditionDictionary supplied.
                ds_SelectCreditDbitNSoteDetails = DataSetQuery.ExecuteDataSet(this, csnWhereConditionCol, ref webexception);
                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1100));

                #endregion

            }
            catch (Exception ex)
            {

                // Logged and swallowed, so the empty DataSet from the start of the method is
                // returned.
                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1009));
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));


            }

            return ds_SelectCreditDbitNSoteDetails;

        }



    }
}
