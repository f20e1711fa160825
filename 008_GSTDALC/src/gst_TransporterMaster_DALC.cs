/*
 * Reads and soft-deletes transporter data for one assessee and premise through BaseDALC. The read
 * methods replace the shared dctParameters dictionary with a condition, plus a table alias
 * fragment for the combined list, and then call ExecuteDataSet. The two delete methods build
 * comma-separated invoice id lists, send UPDATE text setting DelFlag='Y' to ExecuteNonQuery, and
 * run only when AppDatabasetype is Oracle. The read methods report status on BrasatiaError; the
 * delete methods and the name check use webexception.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Collections;

using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{

    public partial class gst_TransporterMaster_DALC : BaseDALC
    {
        #region DataDeclaration

        Dictionary<string, string> dctParameters;
        Dictionary<string, string> dctProcedureParamWithValue;

        #endregion

        #region Constructor
        public gst_TransporterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion



        #region DALC For Jewellery and Invoice

        /// <summary>
        /// Reads the transporter list for one assessee and premise. On failure it logs through
        /// BrasatiaError and returns an empty DataSet, not null.
        /// </summary>
        public DataSet GetDatagst_TransporterMasterList(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();

            this.dctParameters = InitParametersCollection();
            try
            {
                // Columns use the MM. prefix, so the statement this condition ends up in must
                // define that alias. The ids are concatenated as numbers.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "MM.AssesseeId=" + AssesseeId + " AND MM.PremiseId=" + PremiseId);
                dsData = base.ExecuteDataSet(this, dctParameters, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return dsData;
        }



        public DataSet GetInvNo_TransporterMaster(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();

            this.dctParameters = InitParametersCollection();
            try
            {
                // Same shape as the list above, but using the IM. alias.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "IM.AssesseeId=" + AssesseeId + " AND IM.PremiseId=" + PremiseId);
                dsData = base.ExecuteDataSet(this, dctParameters, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);

            }
            return dsData;
        }
        /// <summary>
        /// Marks the GST_TBTransporterMaster rows for the given invoices as deleted (DelFlag='Y')
        /// instead of removing them. On any database other than Oracle nothing runs and false is
        /// returned.
        /// </summary>
        public bool DeleteTransPorter(long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnSaved = false;
            string strQuery = "";
            string strInvoiceIds = string.Empty;
            try
            {
                if (AppDatabasetype == DatabaseType.Oracle)
                {
                    if (LstInvoiceId != null)
                    {
                        if (LstInvoiceId.Count > 0)
                        {
                            // The foreach casts each element to string, so a non-string entry
                            // throws InvalidCastException and ends in the catch. Each trimmed id
                            // goes through ConvertToStr.SingleQuote and is followed by a comma.
                            // Remove then cuts the final comma; this never runs on an empty string
                            // because this branch has at least one item.
                            foreach (string InvoiceIds in LstInvoiceId)
                            {
                                strInvoiceIds = strInvoiceIds + ConvertToStr.SingleQuote(InvoiceIds.ToString().Trim()) + ",";
                            }
                            strInvoiceIds = strInvoiceIds.Remove(strInvoiceIds.Length - 1);
                        }
                        else
                        {
                            // A null or empty list becomes the single value 0, so the IN (...)
                            // clause still has an entry.
                            strInvoiceIds = "0";
                        }
                    }
                    else
                    {
                        strInvoiceIds = "0";
                    }
                    strQuery = "Update GST_TBTransporterMaster Set DelFlag='Y' Where InvoiceId IN (" + strInvoiceIds.ToString().Trim() + ") And AssesseeId=" + AssesseeId + " And PremiseId=" + PremiseId + "";
                    blnSaved = base.ExecuteNonQuery(strQuery, ref webexception);
                    // NORMALEXCEPTION is written after the update whatever its result, so check
                    // the returned bool for success.
                    webexception.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
                }

            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return blnSaved;
        }
        #endregion

        #region Create Multiple Transporter
        public DataSet GetDataTransportMasterAndVehicleMasterBoth(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();

            this.dctParameters = InitParametersCollection();
            try
            {
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "TM.AssesseeId=" + AssesseeId + " AND TM.PremiseId=" + PremiseId);
                // The table alias value carries a LEFT JOIN onto a subquery over
                // GST_TBVehicleMaster. The subquery exposes TransporterId as TransporterIdVehicle
                // and the sum of TransporterKm as TransKilometer, filtered to the same assessee
                // and premise as the TM. condition above. The text ends inside that subquery's
                // WHERE clause.
                this.dctParameters.Add(CONSTANT_DALC.CONST_COL_TABLE_ALIAS, "T1 left join (select vm.TransporterId as TransporterIdVehicle,sum(vm.TransporterKm) as TransKilometer from GST_TBVehicleMaster vm where vm.AssesseeId=" + AssesseeId + " AND vm.PremiseId=" + PremiseId);
                dsData = base.ExecuteDataSet(this, dctParameters, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);
            }
            return dsData;
        }
        /// <summary>
        /// Soft-deletes the vehicles and single transporters tied to the given invoices, on Oracle
        /// only. It builds the id list the same way as DeleteTransPorter, including the 0 fallback.
        /// </summary>
        public bool GST_SingleTransportMaster_DALC_DeleteDelFlag(long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnSaved = false;
            string strInvoiceIds = string.Empty;
            ArrayList lststrQuery = new ArrayList();
            try
            {
                if (AppDatabasetype == DatabaseType.Oracle)
                {

                    if (LstInvoiceId != null)
                    {
                        if (LstInvoiceId.Count > 0)
                        {
                            foreach (string InvoiceIds in LstInvoiceId)
                            {
                                strInvoiceIds = strInvoiceIds + ConvertToStr.SingleQuote(InvoiceIds.ToString().Trim()) + ",";
                            }
                            strInvoiceIds = strInvoiceIds.Remove(strInvoiceIds.Length - 1);
                        }
                        else
                        {
                            strInvoiceIds = "0";
                        }
                    }
                    else
                    {
                        strInvoiceIds = "0";
                    }





                    // The vehicle update must run first. Its subquery picks SingleTransporterId
                    // values from rows still marked DelFlag='N', and the second statement flips
                    // those rows to 'Y', so reversing the order would leave the vehicles
                    // undeleted. Both statements go to ExecuteNonQuery together as one list.
                    lststrQuery.Add("Update GST_TBVehicleMaster Set DelFlag='Y'  Where TransporterId IN (Select SingleTransporterId From GST_TBSingleTransporterMaster Where InvoiceId IN (" + strInvoiceIds.ToString().Trim() + ") And AssesseeId=" + AssesseeId + " And PremiseId=" + PremiseId + " And DelFlag='N')");
                    lststrQuery.Add("Update GST_TBSingleTransporterMaster Set DelFlag='Y' Where InvoiceId IN (" + strInvoiceIds.ToString().Trim() + ") And AssesseeId=" + AssesseeId + " And PremiseId=" + PremiseId + " And DelFlag='N'");
                    blnSaved = base.ExecuteNonQuery(lststrQuery, ref webexception);

                    webexception.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
                }

            }
            catch (Exception ex)
            {
                webexception.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                webexception.CreateExceptionHandler(ex);
            }
            return blnSaved;
        }
        /// <summary>
        /// Returns true when another SingleTransporterId in the same assessee and premise already
        /// uses this name, so true means the name is taken. A null DisplayName is searched as an
        /// empty name, and quotes are doubled. There is no try block, so anything ExecuteDataSet
        /// throws reaches the caller.
        /// </summary>
        public bool Gst_TransportMasterCheckDisplayNameExists(long AssesseeId, long PremiseId, long SingleTransporterId, string DisplayName, ref BrasatiaException.BrasatiaException webexception)
        {

            bool blnIsUnique = false;

            DataSet dstData = new DataSet();

            this.dctParameters = InitParametersCollection();
            this.dctParameters.Add(CONSTANT_DALC.CONST_COL_DISTINCT, CONSTANT_DALC.CONST_VALUE_DISTINCT);
            this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "TransporterName");
            this.dctParameters.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "TransporterName='" + (DisplayName ?? "").Replace("'", "''") + "' AND SingleTransporterId<>" + SingleTransporterId + " AND AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + "");
            dstData = base.ExecuteDataSet(this, dctParameters, ref webexception);
            webexception.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            if (dstData != null)
            {
                // Only the table named TBLCOLUMNS is checked; if it is absent or empty, the result
                // stays false.
                if (dstData.Tables["TBLCOLUMNS"] != null)
                {
                    if (dstData.Tables["TBLCOLUMNS"].Rows.Count > 0)
                    {
                        blnIsUnique = true;
                    }
                }
            }
            return blnIsUnique;
        }
        #endregion
    }
}
