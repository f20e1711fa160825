/*
 * Reads UQC mapping data through the BaseDALC query helper. Each method refills the shared
 * parameter dictionary from InitParametersCollection, adds a selection field list and sometimes a
 * condition, and passes it to ExecuteDataSet. Exceptions are caught and recorded on BrasatiaError.
 * The caller gets back whatever DataSet was last assigned, which is the empty one created at the
 * start if the call threw.
 */
using System.Data;
using System.Collections.Generic;
using System;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using Web.Util;

namespace GSTDALC
{
    public partial class GST_UqcMapping_DALC : BaseDALC
    {
        #region DataDeclaration
        /// <summary>
        /// Each method reassigns this at its start, so its entries never outlive one query call.
        /// </summary>
        Dictionary<string, string> dctParameters_UQCMapping;
        Dictionary<string, string> dctProcedureParamWithValue;
        #endregion

        #region Constructor
        public GST_UqcMapping_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        #endregion

        #region v UQC Mapping Dalc

        public DataSet GetUqcMappingList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDataset = new DataSet();
            this.dctParameters_UQCMapping = InitParametersCollection();
            try
            {
                // Selecting "*" returns every column. No condition key is added, so no row filter
                // is passed.
                this.dctParameters_UQCMapping.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "*");
                returnDataset = base.ExecuteDataSet(this, this.dctParameters_UQCMapping, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);

            }
            return returnDataset;
        }
        public DataSet GetDataForUQCMapping(ref  BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDataset = new DataSet();
            this.dctParameters_UQCMapping = InitParametersCollection();
            try
            {
                this.dctParameters_UQCMapping.Add(CONSTANT_DALC.CONST_COL_SELECTION_FIELD, "*");
                // Only Oracle and MySql get the DelFlag='N' filter; for any other DatabaseType no
                // condition key is added, so deleted rows are not excluded here. The MySql text
                // qualifies the column with GST_TBUQCMaster, which keeps the reference unambiguous
                // if the built statement names more than one table holding DelFlag.
                if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.Oracle)
                {
                    this.dctParameters_UQCMapping.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "DelFlag='N'");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
                {
                    this.dctParameters_UQCMapping.Add(CONSTANT_DALC.CONST_COL_SELECTIONCONDITION, "GST_TBUQCMaster.DelFlag='N'");
                }
                returnDataset = base.ExecuteDataSet(this, this.dctParameters_UQCMapping, ref webexception);
                BrasatiaError.CustomException = CUSTOMEXCEPTION.NORMALEXCEPTION;
            }
            catch (Exception ex)
            {
                BrasatiaError.CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
                BrasatiaError.CreateExceptionHandler(ex);

            }
            return returnDataset;
        }
        #endregion
    }
}
