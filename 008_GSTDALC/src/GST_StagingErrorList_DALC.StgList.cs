/*
 * Builds a paged staging-error list as a DataSet by handing MasterDAL.GetQueryResultList two
 * parallel arrays of five delegates. The first array pulls a validation type, one column value,
 * rows per page, page number and table name out of five concrete entity types. The second array
 * turns a per-table count column of a result row into a string. Any exception is logged and the
 * caller gets back an empty DataSet.
 */
using System;
using System.Data;
using GSTEntity;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {

        /// <summary>
        /// The result is whatever GetQueryResultList fills in; webexception is passed on as its out
        /// argument.
        /// </summary>
        public DataSet GetStgList(ref BrasatiaException.BrasatiaException webexception, EntityCollection entityCollection)
        {
            // Created up front so the method still returns an empty DataSet, not null, if the call
            // below throws before assigning ds.
            DataSet ds = new DataSet();

            try
            {
                GSTEntity.EntityPChild _GST_ASAPValidationCallList_Entity1 = entityCollection.Child1;
                GSTEntity.EntityPChild _GST_ASAPValidationCallList_Entity2 = entityCollection.Child2;
                GSTEntity.EntityPChild _GST_ASAPValidationCallList_Entity3 = entityCollection.Child3;
                GSTEntity.EntityPChild _GST_ASAPValidationCallList_Entity4 = entityCollection.Child4;
                // Each extractor hard-casts its argument to one entity type, so an entity of
                // another type throws InvalidCastException; if that reaches the catch below, an
                // empty DataSet comes back. The formatters line up with the extractors by
                // position, and each reads a count column numbered one above the column its
                // extractor reads: C66 goes with cnt_C67_PK, and C60 goes with cnt_C61_PK.
                ds = MasterDAL.GetQueryResultList(this, new Func<EntityPChild, Tuple<string, string, int, int, string>>[] {
                delegate (GSTEntity.EntityPChild s) { return new Tuple<string, string, int, int,string>(((GST_PushCreditDebitNoteRegisterPurchase)s).VALIDATIONTYPE, ((GST_PushCreditDebitNoteRegisterPurchase)s).C66, ((GST_PushCreditDebitNoteRegisterPurchase)s).InowDisplayRows, ((GST_PushCreditDebitNoteRegisterPurchase)s).InowDisplayPage, ((GST_PushCreditDebitNoteRegisterPurchase)s).TableName); },
                delegate (GSTEntity.EntityPChild s) { return new Tuple<string, string, int, int, string>(((GST_PushAdvanceAdjustmentMaster)s).VALIDATIONTYPE, ((GST_PushAdvanceAdjustmentMaster)s).C60, ((GST_PushAdvanceAdjustmentMaster)s).InowDisplayRows, ((GST_PushAdvanceAdjustmentMaster)s).InowDisplayPage,((GST_PushAdvanceAdjustmentMaster)s).TableName); },
                delegate (GSTEntity.EntityPChild s) { return new Tuple<string, string, int, int, string>(((GST_PushAdvanceAdjustmentPurchaseMaster)s).VALIDATIONTYPE, ((GST_PushAdvanceAdjustmentPurchaseMaster)s).C52, ((GST_PushAdvanceAdjustmentPurchaseMaster)s).InowDisplayRows, ((GST_PushAdvanceAdjustmentPurchaseMaster)s).InowDisplayPage, ((GST_PushAdvanceAdjustmentPurchaseMaster)s).TableName); },
                delegate (GSTEntity.EntityPChild s) { return new Tuple<string, string, int, int, string>(((GST_PushHSNSummaryMaster)s).VALIDATIONTYPE, ((GST_PushHSNSummaryMaster)s).C33, ((GST_PushHSNSummaryMaster)s).InowDisplayRows, ((GST_PushHSNSummaryMaster)s).InowDisplayPage, ((GST_PushHSNSummaryMaster)s).TableName); },
                delegate (GSTEntity.EntityPChild s) { return new Tuple<string, string, int, int, string>(((GST_PushHSNSummaryPurchaseMaster)s).VALIDATIONTYPE, ((GST_PushHSNSummaryPurchaseMaster)s).C36, ((GST_PushHSNSummaryPurchaseMaster)s).InowDisplayRows, ((GST_PushHSNSummaryPurchaseMaster)s).InowDisplayPage, ((GST_PushHSNSummaryPurchaseMaster)s).TableName); }
            },
                    new Func<DataRow, string>[] {
                    x => MasterDAL.GetStringValue(Convert.ToString( 1711003), Convert.ToString(x["cnt_C67_PK"])),
                    x => MasterDAL.GetStringValue(Convert.ToString( 1711003), Convert.ToString(x["cnt_C61_PK"]) ),
                    x => MasterDAL.GetStringValue(Convert.ToString( 1711003), Convert.ToString(x["cnt_C53_PK"])),
                    x => MasterDAL.GetStringValue(Convert.ToString( 1711003), Convert.ToString(x["cnt_C34_PK"])),
                    x => MasterDAL.GetStringValue(Convert.ToString( 1711003), Convert.ToString(x["cnt_C37_PK"])),
                    },
                  out webexception);
                // Runs only when the query returned without throwing.
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_BLANKRETURNSTRING);
            }
            catch (Exception ex)
            {
                BaseDAO.Logger(BrasatiaError, ConstantCollection.LOGFILE_RETURNOBJECTNULL);
                // The exception is handed to the handler, not rethrown, so callers must rely on
                // the empty result or webexception.
                ExceptionHandlerAccessor.ExceptionHanlder(BrasatiaError, ExceptionUtility.StackTraceFormatter(ex));
            }
            return ds;

        }
    }
}
