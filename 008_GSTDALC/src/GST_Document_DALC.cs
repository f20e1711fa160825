/*
 * Lists, fetches and deletes GST document records. The two readers build one condition entry under
 * the same key from cbv fragments and run it through DataSetQuery.ExecuteDataSet. One reader is
 * scoped by assessee and premise, the other by document id. The delete composes a DELETE statement
 * against the table alias of EntityType.GstDocument and runs ExecuteNonQuery. The readers log
 * exceptions and return their empty DataSet. The delete logs, passes the exception to
 * ComUtility.HandleGenericExceptionDAL, and otherwise returns false.
 */
using System;
using System.Collections.Generic;
using System.Data;

using WebtelException;
using WebGSTUtil;
using GSTUtility;
using GSTEntity;
using Support;


namespace GSTDALC
{
    public partial class GST_Document_DALC : BaseDALC
    {
        Dictionary<string, string> csnWhereConditionCol;

        #region Constructor

        public GST_Document_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        #endregion

        /// <summary>
        /// The double ids go into the condition through default string conversion; for example,
        /// Assesseeid 12 and PremiseId 4 appear as 12 and 4 between the fragments.
        /// </summary>
        public DataSet GetDataGST_GstDocumentList(double Assesseeid,double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds_select = EmptyDataSet();
            csnWhereConditionCol = DALCHelper.InitializeConditionDictionary();

            try
            {
                csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(580111), EncodedResourceLoaderSecondary.cbv(580136) + Assesseeid + EncodedResourceLoaderSecondary.cbv(7208) + PremiseId + EncodedResourceLoaderSecondary.cbv(500090));

                ds_select = DataSetQuery.ExecuteDataSet(this, csnWhereConditionCol, ref webexception);

                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1100));



            }
            catch (Exception ex)
            {
                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1009));
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));
            }

            return ds_select;


        }

        /// <summary>
        /// Uses the same key as the list query but different fragments around DocId, so the
        /// condition is built from the document id alone.
        /// </summary>
        public DataSet GetDataGST_GstDocumentById(double DocId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds_select = EmptyDataSet();
            csnWhereConditionCol = DALCHelper.InitializeConditionDictionary();

            try
            {
                csnWhereConditionCol.Add(EncodedResourceLoaderSecondary.cbv(580111), EncodedResourceLoaderSecondary.cbv(580227) + DocId + EncodedResourceLoaderSecondary.cbv(580302));

                ds_select = DataSetQuery.ExecuteDataSet(this, csnWhereConditionCol, ref webexception);

                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1100));



            }
            catch (Exception ex)
            {
                WebTelLogger.Log(WebtelError, EncodedResourceLoaderSecondary.cbv(1009));
                ErrorLogger.Log(WebtelError, ExceptionFormatter.Format(ex));
            }

            return ds_select;


        }

        #region DeleteDocument
        
        /// <summary>
        /// Returns whatever ExecuteNonQuery reports for the statement, or false when an exception
        /// reaches the catch.
        /// </summary>
        public bool DeleteGstDocumentById(double DocId, ref WebtelException.WebtelException webexception)
        {
            
            bool flag = false;
            string S_SQLQUERY = "";
            WebTelLogger.Log(WebtelError, GSTConstants.S_ENTRY);
            try
            {
                // DocId is formatted straight into the WHERE clause; a DocId of 7 yields a
                // statement ending in GST_DOCUMENTID = 7.
                S_SQLQUERY = string.Format(" DELETE FROM {0} WHERE GST_DOCUMENTID = {1}  ", DALCHelper.GetTableAlias(EntityType.GstDocument), DocId);
                flag=ExecuteNonQuery(S_SQLQUERY, ref webexception);
                WebTelLogger.Log(WebtelError, GSTConstants.S_SUCCESS);
            }
           
            catch (Exception ex)
            {
                 // Reset explicitly so that a throw after ExecuteNonQuery returned true still
                 // reports false.
                 flag = false;
                WebTelLogger.Log(WebtelError, GSTConstants.S_FAILURE);
                ComUtility.HandleGenericExceptionDAL(ex);
            }
            return flag;
        }

        #endregion

    }
}
