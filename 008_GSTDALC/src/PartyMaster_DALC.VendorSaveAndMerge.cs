/*
 * Data access for parties and vendors. Lookups build SQL filter fragments, keyed by result-table
 * name, and pass them to the base GetData. A vendor save writes each vendor, its GSTIN rows and
 * their unit rows in one transaction. A merge calls a stored procedure, and several checks count a
 * party's rows across return tables. Status goes through SetException on a WebtelException value,
 * mostly the WebtelError field, and exceptions are logged with ErrorLogAndMessage. In the save,
 * each parent insert returns its id through ExecuteScalar, and that id is copied onto the children
 * before they are written, so parents must go first. requestParams is a shared field that each
 * lookup replaces before use.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using MySql.Data.MySqlClient;
using WebtelException;

namespace GSTDALC
{
    public partial class PartyMaster_DALC: BaseDALC
    {
        /// <summary>
        /// Returns the party rows whose GSTIN is in the comma-separated GSTINLIst, asked for under
        /// the key _GetParty. On an exception the error is logged and the empty DataSet created
        /// first is returned.
        /// </summary>
        public DataSet GetSelectedParty(double Assesseeid, double PremiseId, int FYear, int MonthId, string GSTINLIst, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // requestParams is a field, so it is replaced here so that only this call's keys reach
            // GetData.
            requestParams = new Dictionary<string, string>();
            try
            {
                // The value is a SQL fragment on the GSTIN column of alias D; with GSTINLIst set
                // to A, B it reads AND D.GSTIN IN('A','B').
                requestParams.Add("_GetParty", " AND D.GSTIN IN("+QuoteGstinList(GSTINLIst)+")");
                ds = base.GetData(requestParams, ref webexception);
                // Success is recorded on WebtelError, while GetData reports its own status through
                // webexception.
                this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
            }
            catch(Exception ex)
            {
                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                this.ErrorLogAndMessage(WebtelError, ex.ToString());
            }
            return ds;
        }
        /// <summary>
        /// Turns a comma-separated list into quoted SQL literals. Each item loses surrounding
        /// spaces, then any leading or trailing single or double quotes, and is wrapped in single
        /// quotes with inner single quotes doubled. On MySQL backslashes are doubled too, because
        /// MySQL reads a backslash in a string literal as an escape. Example: A, "B" gives 'A','B'.
        /// An empty item, as in A,,B, becomes ''. A null or blank list gives an empty string.
        /// </summary>
        private string QuoteGstinList(string gstinList)
        {
            if (string.IsNullOrWhiteSpace(gstinList))
            {
                return "";
            }
            bool isMySql = (int)this.AppDatabasetype == (int)GSTDatabaseType.MYSQL;
            return string.Join(",", gstinList.Split(',')
                .Select(v => v.Trim().Trim('\'', '"'))
                .Select(v => "'" + (isMySql ? v.Replace("\\", "\\\\") : v).Replace("'", "''") + "'"));
        }
        /// <summary>
        /// Runs the given SQL statements through SaveData and returns its result. The success
        /// status is set on webex whenever SaveData returns without throwing, so a false result
        /// shows only in the return value. An exception gives false, an error status and a log
        /// entry.
        /// </summary>
        public bool UpdatePartyName(List<string> LstQry, ref WebtelException.WebtelException webex)
        {
            bool IsSave = false;
            try
            {
                IsSave = this.SaveData(LstQry, ref webex);
                this._webtelException.SetException(webex, WebtelMessages.SuccessMessage);
            }
            catch (Exception ex)
            {
                IsSave = false;
                this._webtelException.SetException(webex, WebtelMessages.ErrorMessage);
                this.ErrorLogAndMessage(webex, ex.ToString());
            }
            return IsSave;
        }
        /// <summary>
        /// Reports whether another party already uses the given name. The value passed in GSTIN is
        /// compared against the PartyName column. A null value is treated as an empty name, and
        /// it goes into the SQL text escaped by SqlText (single quotes doubled, and backslashes
        /// too on MySQL).
        /// </summary>
        public bool IfPartyExist(long Assesseeid, long PremiseId, long PartyId, string GSTIN, ref WebtelException.WebtelException webex)
        {
            bool IsExit = false;
            requestParams = new Dictionary<string, string>();
            string partyName = SqlText(GSTIN ?? "");
            // GlobalPartyLevel sets the scope of the name check. Level 2 checks every party, level
            // 0 adds a filter of the GSTIN column against Assesseeid, and any other value also
            // filters on PremiseId. Each branch excludes PartyId itself, so keeping a party's
            // current name is not a clash.
            if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 2)
            {
                requestParams.Add("_CheckPartyName", " AND PartyName='" + partyName + "' AND PartyId<>" + PartyId);
            }
            else if ((int)ApplicationRegistration_DALC.GlobalPartyLevel == 0)
            {
                requestParams.Add("_CheckPartyName", " AND GSTIN='" + Assesseeid + "' AND PartyName='" + partyName + "' AND PartyId<>" + PartyId);
            }
            else
            {
                requestParams.Add("_CheckPartyName", " AND GSTIN='" + Assesseeid + "' AND PremiseId='" + PremiseId + "' AND PartyName='" + partyName + "' AND PartyId<>" + PartyId);
            }
            DataSet ds = base.GetData(requestParams, ref webex);
            // Only a success status is applied again here; an error reported by GetData stays on
            // webex, and ds is still read below.
            if (webex.ErrorNo == WebtelMessages.SuccessMessage)
            {
                this._webtelException.SetException(webex, WebtelMessages.SuccessMessage);
            }
            // Any row in the _CheckPartyName table means the name is taken; a null DataSet or a
            // missing table gives false.
            if (ds != null)
            {
                if (ds.Tables["_CheckPartyName"] != null)
                {
                    if (ds.Tables["_CheckPartyName"].Rows.Count > 0)
                    {
                        IsExit = true;
                    }
                }
            }
            return IsExit;
        }
        /// <summary>
        /// Counts the rows that refer to any party id in AL across ten gstr1_ tables and returns
        /// one row. Column t holds the total, and B2B, B2BCN, B2BA and B2BDN are always 0. On an
        /// exception the error is logged and the empty DataSet is returned.
        /// </summary>
        public DataSet IsTransactionExistForParty(System.Collections.ArrayList AL, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            string qrt = "";
            string buil = "";
            try
            {
                requestParams = new Dictionary<string, string>();
                buil = " AND PartyId In(";
                // Each id is added with a trailing comma; ids 4 and 9 give AND PartyId In(4,9, at
                // this point.
                for (int i = 0; i < AL.Count; i++)
                {
                    buil = buil + AL[i] + ",";
                }
                // The last character is dropped and the bracket closed, giving AND PartyId
                // In(4,9). AL must hold at least one id, because with none the character dropped
                // is the opening bracket.
                buil = buil.Substring(0, buil.Length - 1) + ")";
                // Each branch counts one table's matching rows. UNION ALL keeps equal rows from
                // different tables apart, where plain UNION would merge, for example, two tables
                // that both count 0 or both count 3. The outer sum then adds them into t.
                qrt = "Select sum(a.t) as t,sum(a.B2B) as B2B,sum(a.B2BCN) as B2BCN,sum(a.B2BA) as B2BA,sum(a.B2BDN) as B2BDN from " +
                "(SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN  FROM gstr1_b2b where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_b2cs where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_b2cl where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_exp where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_cdn where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_cdnur where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_hsn where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_docIssue where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_b2ba where" + buil + Environment.NewLine + " UNION ALL " + Environment.NewLine +
                 "SELECT count(0) as t,0 as B2B,0 as B2BCN,0 as B2BA,0 as B2BDN FROM gstr1_b2csa where" + buil + ")as a";
                    
                // The whole statement goes in under the _CheckPartyName key, the same key
                // IfPartyExist uses for a filter fragment.
                requestParams.Add("_CheckPartyName", qrt);
                ds = base.GetData(requestParams, ref webexception);
                this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
            }
            catch (Exception ex)
            {
                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                this.ErrorLogAndMessage(WebtelError, ex.ToString());
            }
            return ds;
        }
        /// <summary>
        /// Saves each gst_VendorMaster in vendordata_dalc, with its GSTIN rows and their unit rows,
        /// in one transaction. Returns true only when that transaction is committed. Each level's
        /// command returns the new id through ExecuteScalar, and that id is set on the children
        /// before they are written. Only MySQL and Oracle are handled; for any other database type
        /// nothing is written and false is returned.
        /// </summary>
        public bool InsertVendorMaster(ArrayList vendordata_dalc, ref WebtelException.WebtelException webexception)
        {
            long vendorId = 0,vendorgstinId =0;
            bool result = false;
            GSTEntity.EntityBaseNew as_entity;
            long OutputParam = 0;
            if ((int)this.AppDatabasetype == (int)GSTDatabaseType.MYSQL)
            {
                
                try{
                // From here every status check and SetException goes through WebtelError, which
                // starts as the caller's status. If that status is already ErrorMessage on entry,
                // success is never set and everything is rolled back.
                WebtelError = webexception;
                if (this.mysqlcon.IsConnected())
                {
                    // All the inserts below share this one transaction, so any failure rolls back
                    // every vendor in the list, not just the one that failed.
                    if ((bool)mysqlcon.TransactionBegin())
                    {
                        // The typed foreach casts each ArrayList item. An item of another type
                        // throws, and the catch turns that into an error and a rollback.
                        foreach (GSTEntity.gst_VendorMaster ven in vendordata_dalc)
                        {
                            as_entity = ven as GSTEntity.EntityBaseNew;
                            if (as_entity != null)
                            {
                                MySqlCmd = new MySqlCommand();
                                // UpdateEntity fills MySqlCmd from the entity; when it returns
                                // false, the vendor is skipped and no error status is set.
                                if (MySqlDatabaseSetup.UpdateEntity(as_entity, ref MySqlCmd))
                                {
                                    Object o = this.mysqlcon.ExecuteScalar(MySqlCmd);
                                    // The scalar must parse as a positive id. A non-number or 0
                                    // marks an error, and that vendor's GSTIN rows are not
                                    // written.
                                    if (Int64.TryParse(Convert.ToString(o), out vendorId))
                                    {
                                        if (vendorId > 0)
                                        {
                                            foreach (GSTEntity.gst_vendorGSTINMaster vengstin in ven.Listgst_vendorGSTINMaster)
                                            {
                                                // The vendor id is set before the GSTIN row is
                                                // turned into a command, so the insert carries the
                                                // link to its vendor.
                                                vengstin.VendorId = vendorId;
                                                as_entity = vengstin as GSTEntity.EntityBaseNew;
                                                if (as_entity != null)
                                                {
                                                    MySqlCmd = new MySqlCommand();
                                                    if (MySqlDatabaseSetup.UpdateEntity(as_entity, ref MySqlCmd))
                                                    {
                                                        Object o1 = this.mysqlcon.ExecuteScalar(MySqlCmd);
                                                        if (Int64.TryParse(Convert.ToString(o1), out vendorgstinId))
                                                        {
                                                            if (vendorgstinId > 0)
                                                            {
                                                                foreach (GSTEntity.gst_VendorUnitMaster venumaster in vengstin.listgst_VendorUnitMaster)
                                                                {
                                                                    // Each unit row gets both the vendor id and the id
                                                                    // of its GSTIN row, linking it to both parents.
                                                                    venumaster.VendorId = vendorId;
                                                                    venumaster.VendorGSTINId = vendorgstinId;
                                                                    as_entity = venumaster as GSTEntity.EntityBaseNew;
                                                                    if (as_entity != null)
                                                                    {
                                                                        MySqlCmd = new MySqlCommand();
                                                                        if (MySqlDatabaseSetup.UpdateEntity(as_entity, ref MySqlCmd))
                                                                        {
                                                                            Object o2 = this.mysqlcon.ExecuteScalar(MySqlCmd);
                                                                            if (Int64.TryParse(Convert.ToString(o2), out OutputParam))
                                                                            {
                                                                                // A unit result of 0, or one that is not a number,
                                                                                // marks an error and leaves this GSTIN row's unit
                                                                                // loop. The GSTIN and vendor loops go on, but the
                                                                                // error status already forces a rollback at the end.
                                                                                if (OutputParam == 0)
                                                                                {
                                                                                    this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                                                    break;
                                                                                }
                                                                            }
                                                                            else
                                                                            {
                                                                                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                                                break;
                                                                            }
                                                                        }
                                                                    }
                                                                    else
                                                                    {
                                                                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                                    }
                                                                }
                                                            }
                                                            else
                                                            {
                                                                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                            }
                                                        }
                                                        else
                                                        {
                                                            this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                        }
                                                    }
                                                }
                                                else
                                                {
                                                    this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                }
                                            }
                                        }
                                        else
                                        {
                                             this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                        }
                                    }
                                    else
                                    {
                                         this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                    }
                                }
                            }
                            else
                            {
                                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                            }
                        }
                        // Success is set only if no step has recorded ErrorMessage.
                        if (WebtelError.ErrorNo != WebtelMessages.ErrorMessage)
                            this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
                    }
                    else
                    {
                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                    }
                }
                else
                {
                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                }
                }
                catch(Exception ex)
                {
                    this.ErrorLogAndMessage(WebtelError, ex.ToString());
                    this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                }
                finally
                {
                    // The commit or rollback is chosen from the status alone. This also covers a
                    // caught exception and a failed connect or begin.
                    if (WebtelError.ErrorNo == WebtelMessages.SuccessMessage)
                    {
                        bool mysqlcommit = this.mysqlcon.TransactionCommit();
                        result = true;
                    }
                    else
                    {
                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                        bool mysqlcommit = mysqlcon.TransactionRollback();
                        result = false;
                    }
                    // The connection is closed, and mysqlcon and MySqlCmd are set to null, after
                    // either outcome, so the MySQL connection field is empty once the call
                    // returns.
                    bool mysqldecommit = this.mysqlcon.CloseConnection();
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            // This is the Oracle path. Commands are built through OraSetup and run, with the
            // transaction, on SqlDbUtil.
            if ((int)this.AppDatabasetype == (int)GSTDatabaseType.ORACLE)
            {
                try
                {
                    WebtelError = webexception;
                    if (SqlDbUtil.IsConnected())
                    {
                        if (SqlDbUtil.TransactionBegin())
                        {
                            foreach (GSTEntity.gst_VendorMaster ven in vendordata_dalc)
                            {
                                as_entity = ven as GSTEntity.EntityBaseNew;
                                if (as_entity != null)
                                {
                                    // DALCollector gives a new command for each entity, which
                                    // ins_update_delete_GSTDataManager fills. A false return skips
                                    // the entity without an error status.
                                    cmd = DALCollector.getDatabaseCommand();
                                    if (OraSetup.ins_update_delete_GSTDataManager(as_entity, ref cmd))
                                    {
                                        Object o = this.SqlDbUtil.ExecuteScalar(cmd);
                                        if (Int64.TryParse(Convert.ToString(o), out vendorId))
                                        {
                                            if (vendorId > 0)
                                            {
                                                foreach (GSTEntity.gst_vendorGSTINMaster vengstin in ven.Listgst_vendorGSTINMaster)
                                                {
                                                    vengstin.VendorId = vendorId;
                                                    as_entity = vengstin as GSTEntity.EntityBaseNew;
                                                    if (as_entity != null)
                                                    {
                                                        cmd = DALCollector.getDatabaseCommand();
                                                        if (OraSetup.ins_update_delete_GSTDataManager(as_entity, ref cmd))
                                                        {
                                                            Object o1 = this.SqlDbUtil.ExecuteScalar(cmd);
                                                            // Unlike the MySQL path, a GSTIN result that is not
                                                            // a positive number sets no error. TryParse leaves
                                                            // vendorgstinId at 0, and the unit rows are simply
                                                            // skipped.
                                                            Int64.TryParse(Convert.ToString(o1), out vendorgstinId);
                                                            if (vendorgstinId > 0 && vendorId >0)
                                                            {
                                                                foreach (GSTEntity.gst_VendorUnitMaster venumaster in vengstin.listgst_VendorUnitMaster)
                                                                {
                                                                    venumaster.VendorId = vendorId;
                                                                    venumaster.VendorGSTINId = vendorgstinId;
                                                                    as_entity = venumaster as GSTEntity.EntityBaseNew;
                                                                    if (as_entity != null)
                                                                    {
                                                                        cmd = DALCollector.getDatabaseCommand();
                                                                        if (OraSetup.ins_update_delete_GSTDataManager(as_entity, ref cmd))
                                                                        {
                                                                            Object o2 = this.SqlDbUtil.ExecuteScalar(cmd);
                                                                            // A failed parse leaves OutputParam at 0, so a unit
                                                                            // result that is not a number also counts as a
                                                                            // failure and ends the unit loop.
                                                                            Int64.TryParse(Convert.ToString(o2), out OutputParam);
                                                                            if (OutputParam == 0)
                                                                            {
                                                                                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                                                                break;
                                                                            }
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                            }
                                        }
                                        else
                                        {
                                            this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                                        }
                                    }
                                }
                                // After any error the vendor loop stops at once, so no later
                                // vendor is sent before the rollback.
                                if (WebtelError.ErrorNo == WebtelMessages.ErrorMessage)
                                {
                                    break;
                                }
                            }
                            if (WebtelError.ErrorNo != WebtelMessages.ErrorMessage)
                                this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
                        }
                        else
                        {
                            this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                        }
                    }
                    else
                    {
                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                    }

                }
                catch (Exception ex)
                {
                    this.ErrorLogAndMessage(WebtelError, ex.ToString());
                    this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                }
                finally
                {
                   // As in the MySQL path, the status alone picks commit or rollback. Afterwards
                   // the connection is closed and SqlDbUtil and cmd are cleared.
                   if (WebtelError.ErrorNo == WebtelMessages.SuccessMessage)
                    {
                        bool oracommit = this.SqlDbUtil.TransactionCommit();
                        result = true;
                    }
                    else
                    {
                        this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                        bool orarollback = SqlDbUtil.TransactionRollback();
                        result = false;
                    }
                    bool oraclose = this.SqlDbUtil.CloseConnection();
                    SqlDbUtil = null;
                    cmd = null;
                }
            }
            // result stays false when neither database branch ran.
            return result;

        }
        /// <summary>
        /// On MySQL, runs the Merge_anotherParty procedure through ExecuteProcedure1 with the
        /// assessee, the premise, PRIMAYPARTY and the MERGEPARTY ids, and returns true when the
        /// result has a first table. For any other database type nothing runs and false is
        /// returned.
        /// </summary>
        public bool GSTR_MergeParty(long Assesseeid, long PremiseId, int PRIMAYPARTY, List<int> MERGEPARTY, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            DataSet ds = new DataSet();
            if ((int)this.AppDatabasetype == (int)GSTDatabaseType.MYSQL)
            {
                // This call is outside the try, so an exception it throws goes on to the caller.
                ds = base.ExecuteProcedure1("Merge_anotherParty", Assesseeid, PremiseId, PRIMAYPARTY, MERGEPARTY, ref webexception);
                try
                {
                    if (ds != null)
                    {
                        // Tables[0] throws when the DataSet has no tables. The catch then logs it
                        // and sets an error, and result stays false.
                        if (ds.Tables[0] != null)
                        {
                            result = true;
                        }
                        else
                        {
                            this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                        }
                    }
                    this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
                }
                catch (Exception ex)
                {
                    this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                    this.ErrorLogAndMessage(WebtelError, ex.ToString());
                }
            }
            return result;
        }
        /// <summary>
        /// Returns true when any of ten return tables has a row for Partyid. Each key names a
        /// result table, and its value filters that table on PARTYID. The first cell of each
        /// returned table is read as a count, and a count above 0 in any one sets result. An
        /// exception is swallowed without a log entry, and the result reached so far is returned.
        /// </summary>
        public bool CheckDataExits(long assesseeid,long premiseId,long Partyid,ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            DataSet ds = new DataSet();
            requestParams = new Dictionary<string, string>();
            try
            {
                // Partyid is a long, so each filter is a plain numeric comparison, such as
                // B2B.PARTYID =57.
                requestParams.Add("B2B", "B2B.PARTYID =" + Partyid);
                requestParams.Add("B2BA", "B2BA.PARTYID =" + Partyid);
                requestParams.Add("B2BCN", "B2BCN.PARTYID =" + Partyid);
                requestParams.Add("B2CL", "B2CL.PARTYID =" + Partyid);
                requestParams.Add("B2CLA", "B2CLA.PARTYID =" + Partyid);
                requestParams.Add("B2CS", "B2CS.PARTYID =" + Partyid);
                requestParams.Add("B2ERT", "B2ERT.PARTYID =" + Partyid);
                requestParams.Add("CDN", "CDN.PARTYID =" + Partyid);
                requestParams.Add("CDNA", "CDNA.PARTYID =" + Partyid);
                requestParams.Add("CDNUR", "CDNUR.PARTYID =" + Partyid);
                ds = base.GetData(requestParams, ref webexception);
                // Success is set before the tables are read, so it stays even if reading them
                // throws.
                this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
                if (ds != null)
                {
                    if (ds.Tables.Count > 0)
                    {
                        // A missing or empty table is skipped. A DBNull count throws in
                        // Convert.ToInt32 and ends the checks with the result reached so far.
                        if (ds.Tables["B2B"] != null)
                        {
                            if (ds.Tables["B2B"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2B"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2BA"] != null)
                        {
                            if (ds.Tables["B2BA"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2BA"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2BCN"] != null)
                        {
                            if (ds.Tables["B2BCN"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2BCN"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2CL"] != null)
                        {
                            if (ds.Tables["B2CL"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2CL"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2CLA"] != null)
                        {
                            if (ds.Tables["B2CLA"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2CLA"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2CS"] != null)
                        {
                            if (ds.Tables["B2CS"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2CS"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["B2ERT"] != null)
                        {
                            if (ds.Tables["B2ERT"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["B2ERT"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["CDN"] != null)
                        {
                            if (ds.Tables["CDN"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["CDN"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["CDNA"] != null)
                        {
                            if (ds.Tables["CDNA"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["CDNA"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                        if (ds.Tables["CDNUR"] != null)
                        {
                            if (ds.Tables["CDNUR"].Rows.Count > 0)
                            {
                                if (Convert.ToInt32(ds.Tables["CDNUR"].Rows[0][0]) > 0)
                                {
                                    result = true;
                                }
                            }
                        }
                    }
                }
            }
            catch
            {

            }
            return result;
        }
        /// <summary>
        /// Returns true when the TotalTableCount column in the first row of the first returned
        /// table is above 0. The only request is the _Param key, whose value is a fixed token with
        /// id inside it.
        /// </summary>
        public bool GstDALC_PurchaseDataExits(long id, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            DataSet ds = new DataSet();
            try
            {
                requestParams = new Dictionary<string, string>();
                requestParams.Add("_Param", "GstDALC_PurchaseDataExits_Bypone_" + id+"_21#12_1231fg_fd13__" );
                ds = base.GetData(requestParams, ref webexception);
                if (ds != null)
                {
                    if (ds.Tables.Count > 0)
                    {
                        // Rows[0] throws if the first table is empty, and a DBNull count throws in
                        // Convert.ToInt32. Either way the catch logs it, sets an error status and
                        // returns false.
                        if (Convert.ToInt32(ds.Tables[0].Rows[0]["TotalTableCount"]) > 0)
                        {
                            result = true;
                        }
                    }
                }

                // Success is set after any read that does not throw, including when ds is null or
                // has no tables.
                this._webtelException.SetException(WebtelError, WebtelMessages.SuccessMessage);
                
            }
            catch (Exception ex)
            {
                this._webtelException.SetException(WebtelError, WebtelMessages.ErrorMessage);
                this.ErrorLogAndMessage(WebtelError, ex.ToString());
            }

            return result;
        }
    }
}
