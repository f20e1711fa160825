/*
 * Looks up parties and vendors for the party master. Most methods build SQL text and run it
 * through the shared select helpers; two methods instead call a stored procedure chosen by the
 * caller. The dictionary-based methods first replace the instance's requestParams dictionary, then
 * put one or more statements in it under named keys. They then pass that dictionary, together with
 * this object, to RequestSelect.Select. How widely a query searches depends on the member name of
 * ApplicationRegistration_DALC.GlobalPartyLevel: CH ignores assessee and premise, AH filters by
 * assessee, and any other level filters by assessee and premise. Text values are escaped by
 * SqlText and column names are filtered by SqlIdentifier before being concatenated into the SQL.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;
using BrasatiaException;
using MySql.Data.MySqlClient;
using System.Data.SqlClient;
using GSTUtility;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Returns the registeredpartymaster rows that match party code, GSTIN and unit code
        /// together, so an empty result table means no row has that exact combination.
        /// </summary>
        public DataSet CheckPartyUnitCodeExist(string PartyCode, string GSTIN, string UnitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // Created before the try so the method still returns a non-null DataSet, with no
            // tables, if building or running the query throws before dswd is reassigned.
            DataSet dswd = new DataSet();
            // Each call replaces the shared requestParams field, so entries from an earlier query
            // on this instance are never sent again; two calls on one instance must not run at the
            // same time, or they would share one dictionary.
            this.requestParams = new Dictionary<string, string>();
            try
            {
                string SQLSTMTPartySelect = "select * from registeredpartymaster  where registeredpartymaster.partycode= '" + SqlText(PartyCode) + "' and registeredpartymaster.gstin= '" + SqlText(GSTIN) + "' and registeredpartymaster.unitcode='" + SqlText(UnitCode) + "'";
                // The key "operation" carries the statement the select helper runs; every
                // dictionary-based method here uses this same key.
                this.requestParams.Add("operation", SQLSTMTPartySelect);
                // webexception is handed on by reference, so whatever the select helper sets in it
                // reaches the caller alongside the returned DataSet.
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                // Written once Select returns, whatever it placed in webexception.
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception lxx)
            {
                // The exception is only logged, not rethrown, so the caller receives the empty
                // DataSet created above.
                base.LogError("CheckPartyUnitCodeExist() - ");
                base.ELogError(lxx);
            }
            return dswd;
        }

        /// <summary>
        /// Matches on party code alone, across every assessee and premise and regardless of the
        /// party level, so one code can return several rows.
        /// </summary>
        public DataSet CheckPartyExist(string PartyCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();
            try
            {
                string SQLSTMTPartySelect = "select * from registeredpartymaster where registeredpartymaster.partycode = '" + SqlText(PartyCode) + "'";
                this.requestParams.Add("operation", SQLSTMTPartySelect);
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception lxx)
            {
                base.LogError("CheckPartyUnitCodeExist() - ");
                base.ELogError(lxx);
            }
            return dswd;
        }

        /// <summary>
        /// Lists VendorMaster rows within the scope of the global party level, adding an empty
        /// linkselected column to each row.
        /// </summary>
        public DataSet GetDataVendorlist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();
            try
            {
                // Enum.GetName turns the level value into its member name, so the branches compare
                // names, not numbers; a value with no named member gives null, .ToString() then
                // throws, and the catch below logs it.
                if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                {
                    // CH: no filter, so every vendor row is returned.
                    this.requestParams.Add("operation", "SELECT VendorMaster.*, '' AS linkselected FROM VendorMaster");
                }
                else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                {
                    // AH: only the given assessee; a whole-number double such as 12 is written
                    // into the statement as 12, with no decimal point.
                    this.requestParams.Add("operation", "SELECT VendorMaster.*, '' AS linkselected FROM VendorMaster WHERE AssesseeId = " + Assesseeid + "");
                }
                else
                {
                    // Any other level: assessee and premise must both match.
                    this.requestParams.Add("operation", "SELECT VendorMaster.*, '' AS linkselected FROM VendorMaster WHERE AssesseeId = " + Assesseeid + " AND PremiseId = " + PremiseId + "");
                }
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception zveex)
            {
                base.LogError("AppTransaction() - ");
                base.ELogError(zveex);
            }
            return dswd;
        }

        /// <summary>
        /// Sends three statements in one Select call for one vendor: the distinct GSTINs on
        /// VendorMaster, plus the linked rows from VENDORMASTER_GSTINDETAILS and from
        /// registered_party_master_gstin_details. The same level-dependent scope is applied to all
        /// three.
        /// </summary>
        public DataSet GetDataParyGstin_ByVendorID(long assesseeid, long premiseId, long vendorMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();

            try
            {
                if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                {
                    // Under CH the vendor id alone selects the rows; the two detail statements
                    // keep only rows with VendorLinkFlag = 1.
                    this.requestParams.Add("operation", "SELECT Distinct Gstin FROM VendorMaster WHERE VendorMasterId = " + vendorMasterId + "");
                    // The extra keys beside "operation" carry the further statements, so renaming
                    // a key changes what the select helper receives.
                    this.requestParams.Add("DataAndGSTIN", "SELECT ID_KEY, '' AS linkselected, GSTIN FROM VENDORMASTER_GSTINDETAILS  WHERE VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                    this.requestParams.Add("DataRegsisterParty", "select ID_KEY,'' as linkselected , GSTIN from registered_party_master_gstin_details grm where VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                }
                else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                {
                    // AH adds an AssesseeId condition to each of the three statements.
                    this.requestParams.Add("operation", "SELECT Distinct Gstin FROM VendorMaster WHERE AssesseeId = " + assesseeid + " AND VendorMasterId = " + vendorMasterId + "");
                    this.requestParams.Add("DataAndGSTIN", "SELECT ID_KEY, '' AS linkselected, GSTIN FROM VENDORMASTER_GSTINDETAILS WHERE AssesseeId = " + assesseeid + " AND VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                    this.requestParams.Add("DataRegsisterParty", "select ID_KEY,'' as linkselected , GSTIN from registered_party_master_gstin_details grm where AssesseeId = " + assesseeid + " AND VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                }
                else
                {
                    // Other levels add both AssesseeId and PremiseId to each statement.
                    this.requestParams.Add("operation", "SELECT Distinct Gstin FROM VendorMaster WHERE AssesseeId = " + assesseeid + " AND PremiseId = " + premiseId + " AND VendorMasterId = " + vendorMasterId + "");
                    this.requestParams.Add("DataAndGSTIN", "SELECT ID_KEY, '' AS linkselected, GSTIN FROM VENDORMASTER_GSTINDETAILS WHERE AssesseeId = " + assesseeid + " AND PremiseId = " + premiseId + " AND VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                    this.requestParams.Add("DataRegsisterParty", "select ID_KEY,'' as linkselected , GSTIN from registered_party_master_gstin_details grm where AssesseeId = " + assesseeid + " AND PremiseId = " + premiseId + " AND VendorMasterId = " + vendorMasterId + " AND VendorLinkFlag = 1");
                }
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master by gstin Success");
            }
            catch (Exception lfex)
            {
                base.LogError("AppTransaction() - ");
                base.ELogError(lfex);
            }
            return dswd;
        }
        /// <summary>
        /// Looks for a RegisteredPartyMaster row with this party code inside the level's scope.
        /// LIMIT 1 caps the result at one row, so the method reports whether the code is present
        /// rather than listing every duplicate.
        /// </summary>
        public DataSet CheckPartyCode(double assesseeid, double premiseId, string args_PartyCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();
            try
            {
                if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                {
                    // CH: the code is checked across the whole table.
                    this.requestParams.Add("operation", "SELECT * FROM RegisteredPartyMaster WHERE PartyCode = '" + SqlText(args_PartyCode) + "' LIMIT 1");
                }
                else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                {
                    // AH: the code only counts as present within the given assessee.
                    this.requestParams.Add("operation", "SELECT * FROM RegisteredPartyMaster WHERE AssesseeId = " + assesseeid + " AND PartyCode = '" + SqlText(args_PartyCode) + "' LIMIT 1");
                }
                else
                {
                    this.requestParams.Add("operation", "SELECT * FROM RegisteredPartyMaster WHERE AssesseeId = " + assesseeid + " AND PremiseId = " + premiseId + " AND PartyCode = '" + SqlText(args_PartyCode) + "' LIMIT 1");
                }
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception dfex)
            {
                base.LogError("CheckPartyCode() - ");
                base.ELogError(dfex);
            }
            return dswd;
        }

        /// <summary>
        /// Runs the caller-named stored procedure with assessee, premise, invoice, the global party
        /// type and level, and the form name. It then renames two columns of the first result
        /// table. ProcName is used exactly as passed.
        /// </summary>
        public DataSet GetDataPartylist_ByUSPName(long Assesseeid, long PremiseId, long _InvoiceId, string ProcName, string FormName, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Only MySql and MsSql are handled; for any other database type ds stays an empty
            // DataSet with no tables.
            if (AppDatabasetype == Webteldatabasetype.MySql)
            {
                List<MySqlParameter> InputParameters = new List<MySqlParameter>();
                InputParameters.Add(new MySqlParameter("p_AssesseeId", Assesseeid));
                InputParameters.Add(new MySqlParameter("p_PremiseId", PremiseId));
                InputParameters.Add(new MySqlParameter("p_InvoiceId", _InvoiceId));
                // The party type and level enums are cast to int for the MySQL parameters.
                InputParameters.Add(new MySqlParameter("p_PartyType", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                InputParameters.Add(new MySqlParameter("p_PartyLevel", (int)ApplicationRegistration_DALC.GlobalPartyLevel));
                InputParameters.Add(new MySqlParameter("frmvalue", FormName));
                ds = MySqlProcedureSelect.Select(this, ProcName, InputParameters, ref webexception);
            }
            else if (AppDatabasetype == Webteldatabasetype.MsSql)
            {
                // This try has an empty catch, so an error on the SQL Server path is swallowed
                // without logging and ds stays empty. The MySQL branch above has no try, so its
                // exceptions leave this method.
                try
                {
                    List<SqlParameter> InputParameters = new List<SqlParameter>();
                    InputParameters.Add(new SqlParameter("p_AssesseeId", Assesseeid));
                    InputParameters.Add(new SqlParameter("p_PremiseId", PremiseId));
                    InputParameters.Add(new SqlParameter("p_InvoiceId", _InvoiceId));
                    InputParameters.Add(new SqlParameter("p_PartyType", ApplicationRegistration_DALC.GlobalPartyMasterType));
                    InputParameters.Add(new SqlParameter("p_PartyLevel", ApplicationRegistration_DALC.GlobalPartyLevel));
                    InputParameters.Add(new SqlParameter("frmvalue", FormName));
                    ds = SqlProcedureSelect.Select(this, ProcName, InputParameters, ref webexception);
                }
                catch { }
            }
            try
            {
                if (ds != null)
                {
                    // Tables[0] throws when ds has no tables, for example after the empty catch or
                    // an unhandled database type; the catch below logs that case. Renaming happens
                    // only when the first table has at least one row, so an empty result keeps the
                    // procedure's own column names.
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        if (ds.Tables[0].Columns["Gstin"] != null)
                        {
                            // Callers get the column as GSTIN instead of Gstin.
                            ds.Tables[0].Columns["Gstin"].ColumnName = "GSTIN";
                        }
                        else
                        {
                            // A missing column is only logged; the DataSet is still returned
                            // unchanged.
                            base.LogError("GetDataPartylist_ByUSPName()- PartyMaster_DALC - ");
                        }
                        if (ds.Tables[0].Columns["LastRow"] != null)
                        {
                            // LastRow becomes Last_Row, so code reading this result must use the
                            // underscored name.
                            ds.Tables[0].Columns["LastRow"].ColumnName = "Last_Row";
                        }
                        else
                        {
                            base.LogError("GetDataPartylist_ByUSPName()- PartyMaster_DALC - ");
                        }
                    }
                }
                // Written whenever the block finishes without throwing, including when the first
                // table had no rows.
                base.LogInfo("Get Success");
            }
            catch (Exception lfex)
            {
                base.LogError("GetDataPartylist_ByUSPName() - ");
                base.ELogError(lfex);
            }
            return ds;
        }

        /// <summary>
        /// Runs the named dashboard procedure with assessee, premise, financial year, month and
        /// state code. Only the MySQL path exists, so other database types get an empty DataSet.
        /// There is no try here, so errors from the procedure reach the caller.
        /// </summary>
        public DataSet GetDataDashBorad(long Assesseeid, long PremiseId, long args_fyear, string ProcName, int args_month, string args_statecode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            if (AppDatabasetype == Webteldatabasetype.MySql)
            {
                List<MySqlParameter> InputParameters = new List<MySqlParameter>();
                InputParameters.Add(new MySqlParameter("p_AssesseeId", Assesseeid));
                InputParameters.Add(new MySqlParameter("p_PremiseId", PremiseId));
                InputParameters.Add(new MySqlParameter("p_fyear", args_fyear));
                InputParameters.Add(new MySqlParameter("p_month", args_month));
                InputParameters.Add(new MySqlParameter("p_statecode", args_statecode));
                // IsInterState is 0 when the global party type is Local and 1 for any other type.
                InputParameters.Add(new MySqlParameter("IsInterState", (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Local) ? 0 : 1));
                ds = MySqlProcedureSelect.Select(this, ProcName, InputParameters, ref webexception);
            }
            return ds;
        }

        /// <summary>
        /// Searches for parties whose chosen column contains PartyName and returns at most 25 rows,
        /// ordered by name. The inner query renames columns and the outer WHERE filters on those
        /// aliases, so ColumnName must name a column of the inner result, such as PartyName or
        /// PartyGSTIN.
        /// </summary>
        public DataSet GetDataPartylistByPartyNew(long Assesseeid, long PremiseId, string PartyName, string ColumnName, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();
            try
            {
                // The Local type searches every registered party in scope; any other type adds
                // IsVendor=0, which leaves out vendor rows.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Local)
                {
                    // In every branch, only parties whose gstin also appears in the Party table
                    // are candidates.
                    if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                    {
                        // This branch aliases the GSTIN as GSTIN, while every other branch calls
                        // it PartyGSTIN, so a ColumnName or a reader of the result must allow for
                        // either spelling.
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                   + " registeredpartymaster.gstin as 'GSTIN',registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                   + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");

                    }
                    else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                    {
                        // With PartyName "ind" and ColumnName "PartyName", the pattern becomes
                        // '%ind%' and matches a name such as "Kind Foods" anywhere in the text.
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                        + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                        + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                    + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND registeredpartymaster.PremiseId =" + PremiseId + "  AND registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                    + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");
                    }
                }
                else
                {
                    if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                   + " registeredpartymaster.gstin as 'PartyGSTIN',registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.IsVendor=0  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                   + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                        + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "   AND registeredpartymaster.IsVendor=0 AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                        + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else
                    {
                        // The narrowest case: assessee, premise, non-vendor, and present in Party.
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                    + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND registeredpartymaster.PremiseId =" + PremiseId + " AND registeredpartymaster.IsVendor=0  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                    + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' ORDER BY PartyName ASC LIMIT 25");
                    }
                }
                // Each of the six branches fills the single "operation" entry, so exactly one
                // statement runs.
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception dfex)
            {
                // As in the other lookups, the error is logged and the empty DataSet is returned.
                base.LogError("CheckPartyCode() - ");
                base.ELogError(dfex);
            }
            return dswd;
        }

        /// <summary>
        /// The same search as GetDataPartylistByPartyNew, with one extra outer condition that
        /// leaves out any row whose GSTIN equals PartyGSTIN.
        /// </summary>
        public DataSet GetDataPartylistByPartyNewSEZ(long Assesseeid, long PremiseId, string PartyName, string ColumnName, string PartyGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dswd = new DataSet();
            this.requestParams = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Local)
                {
                    if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                    {
                        // In this Local CH branch the exclusion compares against the GSTIN alias;
                        // every other branch compares against PartyGSTIN, matching the alias its
                        // inner query defines.
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                   + " registeredpartymaster.gstin as 'GSTIN',registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                   + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND GSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                        + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                        + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND PartyGSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                    + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND registeredpartymaster.PremiseId =" + PremiseId + "  AND registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                    + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND PartyGSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                }
                else
                {
                    if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "CH")
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                   + " registeredpartymaster.gstin as 'PartyGSTIN',registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.IsVendor=0  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                   + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND PartyGSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else if (Enum.GetName(typeof(PartyMasterLavel), ApplicationRegistration_DALC.GlobalPartyLevel).ToString() == "AH")
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                        + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "   AND registeredpartymaster.IsVendor=0 AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                        + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND PartyGSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                    else
                    {
                        this.requestParams.Add("operation", "SELECT * From(SELECT registeredpartymaster.registeredpartymasterId as PartyID,registeredpartymaster.registeredpartymasterId as 'PartyId',"
                                    + " registeredpartymaster.gstin as PartyGSTIN,registeredpartymaster.PartyName as 'PartyName',bIsOIDAR as 'OIDAR',bIsEOU as 'EOU',bIsSalesExport as 'SalesExport' FROM registeredpartymaster WHERE registeredpartymaster.assesseeid=" + Assesseeid + "  AND registeredpartymaster.PremiseId =" + PremiseId + " AND registeredpartymaster.IsVendor=0  AND  registeredpartymaster.gstin IN (SELECT gstin From Party)) as k"
                                    + " WHERE " + SqlIdentifier(ColumnName) + " like '%" + SqlText(PartyName) + "%' AND PartyGSTIN <> '" + SqlText(PartyGSTIN) + "' ORDER BY PartyName ASC LIMIT 25");
                    }
                }
                // Results and errors are handled the same way as in GetDataPartylistByPartyNew.
                dswd = RequestSelect.Select(this, this.requestParams, ref webexception);
                base.LogInfo("Selecting Party Master Success");
            }
            catch (Exception dfex)
            {
                base.LogError("CheckPartyCode() - ");
                base.ELogError(dfex);
            }
            return dswd;
        }

        /// <summary>
        /// Prepares text for a single-quoted SQL literal. On MySQL backslashes are doubled first,
        /// then every single quote is doubled on both databases. For example, on MySQL a\b'c
        /// becomes a\\b''c, while on SQL Server it becomes a\b''c. A null input comes back as null.
        /// </summary>
        private string SqlText(string value)
        {
            if (value == null)
                return value;
            // MySQL treats a backslash inside a string literal as an escape by default, so it is
            // doubled there; SQL Server does not, so there the backslash is left as is.
            if (AppDatabasetype == Webteldatabasetype.MySql)
                value = value.Replace("\\", "\\\\");
            return value.Replace("'", "''");
        }

        /// <summary>
        /// Reduces a column name to letters, digits, underscores and dots and drops every other
        /// character. So "Party Name" becomes "PartyName" and "k.PartyName" keeps its qualifier. It
        /// is static because it reads no instance state.
        /// </summary>
        private static string SqlIdentifier(string value)
        {
            if (value == null)
                return value;
            StringBuilder name = new StringBuilder();
            foreach (char c in value)
            {
                // char.IsLetterOrDigit accepts any Unicode letter or digit, not only ASCII ones.
                if (char.IsLetterOrDigit(c) || c == '_' || c == '.')
                    name.Append(c);
            }
            return name.ToString();
        }

    }
}
