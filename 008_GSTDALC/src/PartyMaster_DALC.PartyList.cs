/*
 * Builds a filter for the party master lookup and runs it through
 * SelectDataSetProcedureWithWhereCondition. Two global settings drive the filter: the master type
 * picks the sale or purchase constant as its start, and the party level picks the id clause after
 * it. Global adds nothing, Client adds the assessee id, and any other level adds both ids. The
 * whole filter goes in as the value of one request entry. Failures are logged, not thrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using BrasatiaException;
using MySql.Data.MySqlClient;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        /// <summary>
        /// This function is used for Fetching Party List
        /// </summary>
        public DataSet GetPartyList(long Assesseeid, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet returnDataSet = new DataSet();
            // requestParams is an instance field that is replaced on every call, so entries from
            // an earlier call never carry over into this request.
            requestParams = new Dictionary<string, string>();
            try
            {
                // Any master type other than Sales falls through to the purchase branches further
                // down.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Sales)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelType.Global)
                    {
                        requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.SALE);
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelType.Client)
                    {
                        // Example: with Assesseeid 12 the value is the SALE constant, then " AND
                        // ", the assessee id column name and "= 12". The id is joined into the
                        // filter text, not sent as a separate parameter.
                        requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.SALE + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEEID + "= " + Assesseeid);
                    }
                    else
                        requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.SALE + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEEID + "= " + Assesseeid + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEECODE + "= " + PremiseId);
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelType.Global)
                {
                    requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.PURCHASE);
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevelType.Client)
                {
                    requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.PURCHASE + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEEID + "= " + Assesseeid);
                }
                else
                    requestParams.Add("@" + Constants.SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE, Constants.PURCHASE + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEEID + "= " + Assesseeid + " AND " + Constants.SP_GSTR1PARTYMASTER_COLUMN_ASSESSEECODE + "= " + PremiseId);

                 returnDataSet = SelectDataSetProcedureWithWhereCondition(requestParams, ref webexception);
              
                ConstantLog.Log(BrasatiaError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                ConstantLog.Log(BrasatiaError, Constants.METHOD_ERROR);
                ErrorHandling_DALC.LogHandler(this.BrasatiaError, LogHandler.ExceptionLog(ex));
            }
            // If an exception was caught before the query returned, this is still the empty
            // DataSet created at the top.
            return returnDataSet;
        }

    }
}
