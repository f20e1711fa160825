/*
 * Fetches the Ecom sale register data set. A fresh condition dictionary gets one key/value entry
 * built from EncodedResourceLoaderSecondary.cbv strings, and DataSetQuery.ExecuteDataSet runs it
 * for this instance. Exceptions are caught and logged rather than rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using WebtelException;
using WebGSTUtil;
using GSTUtility;
using GSTEntity;
using Support;


namespace GSTDALC
{
    public partial class EcomSaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Re-created at the start of each query method, so entries from an earlier call never
        /// carry over into the next query.
        /// </summary>
        Dictionary<string, string> csnWhereConditionCol;

        #region Constructur

        public EcomSaleRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        #endregion

        /// <summary>
        /// To get data from Database of Generic entity, transaction for Ecom Sale Register Master.
        /// </summary>
        /// <param name="webexception">webexception of type WebtelException</param>
        /// <returns>Ecom sale register DataSet</returns>
        public DataSet GetEcomSaleData(ref WebtelException.WebtelException webexception)
        {
            // Seeded with EmptyDataSet so that a throw from the dictionary setup or the query
            // returns an empty DataSet instead of null.
            DataSet ds_select = EmptyDataSet();
            csnWhereConditionCol = DALCHelper.InitializeConditionDictionary();

            try
            {

                csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(580406), EncodedResourceLoaderSecondary.cbv(580455));

                // webexception is passed by ref so the query layer can set it for the caller
                // alongside the returned DataSet.
                ds_select = DataSetQuery.ExecuteDataSet(this, csnWhereConditionCol, ref webexception);

                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1100));



            }
            catch (Exception ex)
            {
                // Nothing is rethrown; the caller only sees the empty DataSet assigned before the
                // try.
                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1009));
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));
            }

            return ds_select;


        }
    }
}
