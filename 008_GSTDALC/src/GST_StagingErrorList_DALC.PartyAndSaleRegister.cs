/*
 * Writes GST configuration XML to disk with a backup copy, checks that a backup configuration
 * exists, and inserts party-master and sale-register rows into staging tables inside the
 * provider's open transaction. Both staging methods walk the entity list and cast each element to
 * its concrete push type. They pass the text fields through CommonUtil.Escape, build a literal SQL
 * string and hand it to TryInsertErrorRecord, recording failures on the shared webex object. The
 * inherited mySqlTransaction, sqlTransaction or oracleTransaction is picked by providerName, and
 * the inherited logger is disposed after each commit-or-rollback step. The party method commits or
 * rolls back after every item. The sale method does so once after its loop and then, only when no
 * error was recorded, inserts one GST_StagingErrorList row per distinct group of guardian fields.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using GSTEntity;
using MySql.Data;
using MySql.Data.MySqlClient;
using WebGSTUtility;
using WebtelException;
using System.Xml;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// Returns true only when the XML is under 15360 characters, the config path is under 3072
        /// characters, and parsing, saving and the backup step all finish. Any exception is
        /// swallowed and leaves the result false, so callers learn nothing about the cause.
        /// </summary>
        public bool SaveConfigFile(string xml)
        {
            bool result = false;
            try
            {
                XmlDocument file = new XmlDocument();
                // 1024*15 = 15360, so a 20,000-character string skips all work and returns false
                // without touching any file.
                if (convert.ToString(xml).Length < 1024*15)
                {
                    
                    if (convert.ToString(GetConfigFilePath()).Length < 1024 * 3)
                    {
                        // Parsing happens before the save, so malformed XML throws here and the
                        // existing config file on disk is left as it was.
                        file.LoadXml(xml);
                        file.Save(GetConfigFilePath());
                        // The backup folder is created first because the next call targets
                        // GST.config inside it.
                        CommonUtil.CreateDirForFile(Alralio.AppConfigInfo.BackupFolder + @"/GST.config");
                        // Receives the freshly saved config path and the backup GST.config path,
                        // in that order.
                        ErrorLog.FileLog(GetConfigFilePath(), Alralio.AppConfigInfo.BackupFolder + @"/GST.config", false);
                        // Set only after the backup step, so a failure there returns false even
                        // though the new config was already saved.
                        result = true;
                    }
                }
            }
            catch { }
            return result;
        }
        /// <summary>
        /// Returns true when the backup GST.config already exists, or when velravo.GST.config is
        /// found in GST_CopyDestinationFolder and handed to ErrorLog.FileLog. Otherwise it adds a
        /// message to webexception and returns false. Exceptions inside the try return false with
        /// no message.
        /// </summary>
        public bool CheckAndCopyConfigFile(ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            // Built from the directory of the executing assembly's first module. Because this sits
            // outside the try, an exception here reaches the caller instead of yielding false.
            string destpath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()[0].FullyQualifiedName) + @"/GST_CopyDestinationFolder";
            try
            {
                // An existing backup short-circuits the check, so the copy source is only
                // consulted on the first run.
                if (!File.Exists(Alralio.AppConfigInfo.BackupFolder + @"/GST.config"))
                {
                    if (File.Exists(destpath + @"/velravo.GST.config"))
                    {
                        //for first copy create text file and copy
                        ErrorLog.FileLog(destpath + @"/velravo.GST.config", Alralio.AppConfigInfo.BackupFolder + @"/GST.config", false);
                        result = true;
                    }
                    else
                    {
                        ErrorHandler.AddError(ref webexception, "GST.config file does not exist.");
                        result = false;
                    }
                }
                else
                {
                    result = true;
                }
            }
            catch { }
            return result;
        }

        /// <summary>
        /// Adds the Party data in the staging server oracle or SQL Server or mysql where application is live
        /// </summary>
        /// <param name="FormType"></param>
        /// <param name="webex"></param>
        /// <param name="objEntity"></param>
        /// <returns></returns>
        public bool DALC_updatestagingdataforpartymaster(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity, out string partycodenew)
        {
            // Assigned up front so the out parameter is set even when the list is empty. In that
            // case the loop never runs and the method returns false.
            partycodenew = string.Empty; 
            bool Result = false;
            
            string cmd_insert = "";
            // Each item gets its own try/catch/finally. Result is overwritten on every pass, so
            // the value returned is the outcome of the last item.
            for (int i = 0; i < objEntity.Count(); i++)
            {
                try
                {
                    // An element of another EntityPChild type throws InvalidCastException here,
                    // which the catch below records on webex.
                    GST_PushPartyMaster oPartyMaster = (GST_PushPartyMaster)(objEntity[i]);

                    // Each field is replaced by its escaped text, or by an empty string when its
                    // string form has zero length. The entity objects are changed in place, so the
                    // caller's list holds escaped values afterwards.
                    oPartyMaster.partycode = convert.ToString(oPartyMaster.partycode).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.partycode)) : "";
                    oPartyMaster.add1 = convert.ToString(oPartyMaster.add1).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.add1)) : "";
                    oPartyMaster.add2 = convert.ToString(oPartyMaster.add2).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.add2)) : "";
                    oPartyMaster.add3 = convert.ToString(oPartyMaster.add3).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.add3)) : "";
                    oPartyMaster.add4 = convert.ToString(oPartyMaster.add4).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.add4)) : "";
                    oPartyMaster.state = convert.ToString(oPartyMaster.state).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.state)) : "";
                    oPartyMaster.eldabex = convert.ToString(oPartyMaster.eldabex).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.eldabex)) : "";
                    oPartyMaster.parte_1 = convert.ToString(oPartyMaster.parte_1).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.parte_1)) : "";
                    oPartyMaster.parte_2 = convert.ToString(oPartyMaster.parte_2).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.parte_2)) : "";
                    oPartyMaster.gstr_3b = convert.ToString(oPartyMaster.gstr_3b).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.gstr_3b)) : "";
                    oPartyMaster.gstr_1 = convert.ToString(oPartyMaster.gstr_1).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.gstr_1)) : "";
                    oPartyMaster.sez = convert.ToString(oPartyMaster.sez).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.sez)) : "";
                    oPartyMaster.salestype = convert.ToString(oPartyMaster.salestype).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.salestype)) : "";
                    oPartyMaster.trnstype = convert.ToString(oPartyMaster.trnstype).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.trnstype)) : "";
                    oPartyMaster.transportermapped = convert.ToString(oPartyMaster.transportermapped).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.transportermapped)) : "";
                    oPartyMaster.newgstnregistration = convert.ToString(oPartyMaster.newgstnregistration).Length > 0 ? CommonUtil.Escape(convert.ToString(oPartyMaster.newgstnregistration)) : "";
                    // providerName is lower-cased and compared with the WebFormsGST constants.
                    // Oracle and SQL Server each get their own literal, and every other provider
                    // falls through to the third one.
                    string schemaName = convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE) ? "VELRAVO" : convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL) ? "SYNOLIO" : "SELLANOR";
                    // Values are trimmed after escaping, and newpartycode and newstate are escaped
                    // inline here. staging_errorflag is 1 when webex already holds an error at
                    // build time, so an error left by an earlier item is written into this row.
                    // Single quotes in the error description are doubled, and the timestamp comes
                    // from the database's CURRENT_TIMESTAMP.
                    cmd_insert = "insert into " + WebFormsGST.wpfd_schemaname() + ".GST_PartyMaster(partycode,add1,add2,add3,add4,state,eldabex,parte_1,parte_2,gstr_3b,gstr_1,"
                                   + "sez,salestype,trnstype,transportermapped,newgstnregistration,newpartycode,newstate,lastupdatedtimestamp,staging_errorflag,staging_errordesc,filename,Mode,Schema)"
                                   + " values ('" + convert.ToString(oPartyMaster.partycode).Trim() + "','" + convert.ToString(oPartyMaster.add1).Trim() + "','" + convert.ToString(oPartyMaster.add2).Trim() + "','" + convert.ToString(oPartyMaster.add3).Trim() + "','" + convert.ToString(oPartyMaster.add4).Trim() + "','" + convert.ToString(oPartyMaster.state).Trim() + "',"
                                   + "'" + convert.ToString(oPartyMaster.eldabex).Trim() + "','" + convert.ToString(oPartyMaster.parte_1).Trim() + "','" + convert.ToString(oPartyMaster.parte_2).Trim() + "','" + convert.ToString(oPartyMaster.gstr_3b).Trim() + "','" + convert.ToString(oPartyMaster.gstr_1).Trim() + "','" + convert.ToString(oPartyMaster.sez).Trim() + "',"
                                   + "'" + convert.ToString(oPartyMaster.salestype).Trim() + "','" + convert.ToString(oPartyMaster.trnstype).Trim() + "','" + convert.ToString(oPartyMaster.transportermapped).Trim() + "','" + convert.ToString(oPartyMaster.newgstnregistration).Trim() + "',"
                                   + "'" + CommonUtil.Escape(convert.ToString(oPartyMaster.newpartycode).Trim()) + "','" + CommonUtil.Escape(convert.ToString(oPartyMaster.newstate).Trim()) + "',CURRENT_TIMESTAMP," + (webex.ErrorStatus ? 1 : 0) + ",'" + CommonUtil.Replace(convert.ToString(webex.ErrorDescription), "'", "''") + "','" + CommonUtil.Escape(convert.ToString(webex.FileName)) + "' ,'" + WebFormsGST.wpfd_darwinappmode() + "','"+ schemaName +"')";



                    if (TryInsertErrorRecord(cmd_insert, ref webex))
                    {
                        Result = true;
                        // Each successfully inserted partycode is added to partycodenew through
                        // CombineCSV together with "Success", building the list returned to the
                        // caller.
                        partycodenew = partycodenew.CombineCSV(convert.ToString(oPartyMaster.partycode), "Success");
                        
                    }
                    else
                    {
                        Result = false;
                        ErrorHandler.AddError(ref webex);
                    }


                }
                catch (Exception ex)
                {
                    Result = false;
                    ErrorHandler.AddError(ref webex);
                    // The exception text, formatted by FormatException, is added after the bare
                    // error entry.
                    ErrorHandler.AddError(ref webex, ex.FormatException());
                }
                finally
                {
                    // Runs after every item, whether it succeeded or threw. It commits when webex
                    // carries no error; otherwise it forces Result to false and rolls back. A
                    // provider matching none of the three constants leaves every transaction
                    // untouched.
                    if (!webex.ErrorStatus)
                    {
                        //Commit Transaction
                        if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                        {
                            mySqlTransaction.Commit();
                        }
                        else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                        {
                            sqlTransaction.Commit();
                        }
                        else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                        {
                            oracleTransaction.Commit();
                        }

                    }
                    else
                    {
                        Result = false;
                        //Roleback Tranasaction
                        if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                        {
                            mySqlTransaction.Rollback();
                        }
                        else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                        {
                            sqlTransaction.Rollback();

                        }
                        else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                        {
                            oracleTransaction.Rollback();
                        }
                    }
                    // The logger is disposed and cleared at the end of each item, so items after
                    // the first find it null.
                    if (logger != null)
                        logger.Dispose();//Object disposal
                    logger = null;
                }
            }

            return Result;
        }


        /// <summary>
        /// Add value in GST_PushDataSale
        /// </summary>
        /// <param name="FormType"></param>
        /// <param name="objEntity"></param>
        /// <returns></returns>
        public bool DALC_updatestagingdataforSaleRegister(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity)
        {
            // Two phases: staging inserts for every sale row under one commit-or-rollback
            // decision, then error-list rows grouped by guardian fields. The returned flag
            // reflects the last insert attempted.
            bool Result = false;
            string cmd_insert ="";
            for (int i = 0; i < objEntity.Count(); i++)
            {
                try
                {
                    // The cast throws for non-sale entities; the catch below records it and the
                    // loop moves on to the next item.
                    GST_PushDataSale obj = (GST_PushDataSale)(objEntity[i]);
                    obj.invoiceno = convert.ToString(obj.invoiceno).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.invoiceno)) : "";
                    // Dates are kept as text and escaped like any other string field.
                    obj.invoicedate = convert.ToString(obj.invoicedate).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.invoicedate)) : "";//Escape for date
                    obj.partycode = convert.ToString(obj.partycode).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.partycode)) : "";
                    obj.grossamt = convert.ToString(obj.grossamt).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.grossamt)) : "";
                    obj.changeflag = convert.ToString(obj.changeflag).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.changeflag)) : "";

                    obj.eldabex = convert.ToString(obj.eldabex).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.eldabex)) : "";
                    obj.statecode = convert.ToString(obj.statecode).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.statecode)) : "";
                    obj.sez = convert.ToString(obj.sez).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.sez)) : "";
                    obj.docissuedate = convert.ToString(obj.docissuedate).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.docissuedate)) : "";
                    obj.reversecharge = convert.ToString(obj.reversecharge).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.reversecharge)) : "";

                    obj.ecomgstn = convert.ToString(obj.ecomgstn).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.ecomgstn)) : "";
                    obj.taxableamount = convert.ToString(obj.taxableamount).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.taxableamount)) : "";

                    obj.rateofigst = convert.ToString(obj.rateofigst).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.rateofigst)) : "";
                    obj.igstamt = convert.ToString(obj.igstamt).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.igstamt)) : "";
                    obj.rateofcgst = convert.ToString(obj.rateofcgst).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.rateofcgst)) : "";
                    obj.cgstamt = convert.ToString(obj.cgstamt).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.cgstamt)) : "";
                    obj.rateofsgst = convert.ToString(obj.rateofsgst).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.rateofsgst)) : "";

                    obj.sgstamt = convert.ToString(obj.sgstamt).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.sgstamt)) : "";
                    obj.cessamt = convert.ToString(obj.cessamt).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.cessamt)) : "";
                    obj.othercharge = convert.ToString(obj.othercharge).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.othercharge)) : "";
                    obj.elg = convert.ToString(obj.elg).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.elg)) : "";
                    obj.salestype = convert.ToString(obj.salestype).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.salestype)) : "";

                    obj.invoicetype = convert.ToString(obj.invoicetype).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.invoicetype)) : "";
                    obj.transportername = convert.ToString(obj.transportername).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.transportername)) : "";
                    obj.lrnumber = convert.ToString(obj.lrnumber).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.lrnumber)) : "";
                    obj.lrdate = convert.ToString(obj.lrdate).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.lrdate)) : "";
                    obj.transporterid = convert.ToString(obj.transporterid).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.transporterid)) : "";

                    obj.currencyvalue = convert.ToString(obj.currencyvalue).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.currencyvalue)) : "";
                    obj.termsofdelivery = convert.ToString(obj.termsofdelivery).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.termsofdelivery)) : "";
                    obj.ewaybills = convert.ToString(obj.ewaybills).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.ewaybills)) : "";
                    obj.sbdocnum = convert.ToString(obj.sbdocnum).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.sbdocnum)) : "";
                    obj.sbdocdate = convert.ToString(obj.sbdocdate).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.sbdocdate)) : "";

                    obj.billport = convert.ToString(obj.billport).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.billport)) : "";
                    obj.shippingbillno = convert.ToString(obj.shippingbillno).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.shippingbillno)) : "";
                    obj.shippingbilldate = convert.ToString(obj.shippingbilldate).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.shippingbilldate)) : "";
                    obj.shippingportcode = convert.ToString(obj.shippingportcode).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.shippingportcode)) : "";
                    obj.portcode = convert.ToString(obj.portcode).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.portcode)) : "";

                    obj.rcm = convert.ToString(obj.rcm).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.rcm)) : "";
                    // The staging statement below writes webex.FileName, not this field.
                    obj.filename = convert.ToString(obj.filename).Length > 0 ? CommonUtil.Escape(convert.ToString(obj.filename)) : "";
                    string schemaName = convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE) ? "VELRAVO" : convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL) ? "SYNOLIO" : "SELLANOR";

                    //Get coulmn names against schemaname
                    var Colnames = GetStagingTableColumnNames(schemaName);



                    #region INSERT QUERY GENERATION
                    // The INSERT ... SELECT form lets the Oracle branch append "from dual". When
                    // sqllive_conn() is true, taxbefdisc, hsn and unit are left out and
                    // totalquantity is written as an escaped quoted literal. For a quantity of 10
                    // that segment becomes '<ecomgstn>','10',; otherwise the segment is
                    // '<ecomgstn>',<taxbefdisc>,<hsn>,<totalquantity>,<unit>, with each produced
                    // by GetString. The constant '0' and the '5' or 'GST' literal fill fixed
                    // columns. The error flag is quoted text here, unlike in the party insert.
                    cmd_insert = "INSERT INTO " + WebFormsGST.wpfd_schemaname() + ".GST_pushdataSale(" + Colnames.Item1 + " ) Select "
                                        + "'" + convert.ToString(obj.invoiceno).Trim() + "','" + convert.ToString(obj.invoicedate).Trim() + "','" + convert.ToString(obj.partycode).Trim() + "','" + convert.ToString(obj.grossamt).Trim() + "','" + convert.ToString(obj.changeflag).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.eldabex).Trim() + "','" + convert.ToString(obj.statecode).Trim() + "','" + convert.ToString(obj.sez).Trim() + "','" + convert.ToString(obj.docissuedate).Trim() + "','" + convert.ToString(obj.reversecharge).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.ecomgstn).Trim() + "'," + (WebFormsGST.sqllive_conn() ? "" : GetString(convert.ToString(obj.taxbefdisc), false) + ",") + (WebFormsGST.sqllive_conn() ? "" : GetString(convert.ToString(obj.hsn), false) + ",") + (WebFormsGST.sqllive_conn() ? "'" + CommonUtil.Escape(convert.ToString(obj.totalquantity)).Trim() + "'" : GetString(convert.ToString(obj.totalquantity))) + (WebFormsGST.sqllive_conn() ? "" : "," + GetString(convert.ToString(obj.unit), false)) + ",\r\n"

                                        + "'" + convert.ToString(obj.taxableamount).Trim() + "','" + convert.ToString(obj.rateofigst).Trim() + "','" + convert.ToString(obj.igstamt).Trim() + "','" + convert.ToString(obj.rateofcgst).Trim() + "','" + convert.ToString(obj.cgstamt).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.rateofsgst).Trim() + "','" + convert.ToString(obj.sgstamt).Trim() + "','" + convert.ToString(obj.cessamt).Trim() + "','" + convert.ToString(obj.othercharge).Trim() + "','" + convert.ToString(obj.elg).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.salestype).Trim() + "','" + convert.ToString(obj.invoicetype).Trim() + "','" + convert.ToString(obj.transportername).Trim() + "','" + convert.ToString(obj.lrnumber).Trim() + "','" + convert.ToString(obj.lrdate).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.transporterid).Trim() + "','" + convert.ToString(obj.currencyvalue).Trim() + "','" + convert.ToString(obj.termsofdelivery).Trim() + "','" + convert.ToString(obj.ewaybills).Trim() + "','" + convert.ToString(obj.sbdocnum).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.sbdocdate).Trim() + "','" + convert.ToString(obj.billport).Trim() + "','" + convert.ToString(obj.shippingbillno).Trim() + "','" + convert.ToString(obj.shippingbilldate).Trim() + "','" + convert.ToString(obj.shippingportcode).Trim() + "',\r\n"

                                        + "'" + convert.ToString(obj.portcode).Trim() + "','0','" + (WebFormsGST.sqllive_conn() ? "5" : "GST") + "','" + convert.ToString(webex.ErrorStatus ? 1 : 0) + "','" + CommonUtil.Replace(convert.ToString(webex.ErrorDescription),"'","''") + "',\r\n"

                                        + "'" + convert.ToString(obj.rcm).Trim() + "','" + CommonUtil.Escape(convert.ToString(webex.FileName)) + "','" + WebFormsGST.wpfd_darwinappmode() + "','" + schemaName + "'" + (WebFormsGST.oralive_conn() ? " from dual" : "");

                    #endregion INSERT QUERY GENERATION

                    // A successful insert sets Result true even if an earlier item failed. The
                    // commit decision below looks only at webex.ErrorStatus.
                    if (TryInsertErrorRecord(cmd_insert, ref webex))
                    {
                        Result = true;
                    }
                    else
                    {

                        Result = false;
                        ErrorHandler.AddError(ref webex);
                    }


                }
                catch (Exception ex)
                {
                    Result = false;
                    ErrorHandler.AddError(ref webex);
                    // The loop continues after an exception, so the remaining items are still
                    // attempted.
                    ErrorHandler.AddError(ref webex, ex.FormatException());
                }

            }
            //Check Error Status
            if (!webex.ErrorStatus)
            {
                //Commit Transaction
                if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                {
                    // Unlike the party method, the commit-or-rollback decision is made once, after
                    // the loop, from webex.ErrorStatus as it stands after the last item.
                    mySqlTransaction.Commit();
                }
                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                {
                    sqlTransaction.Commit();
                }
                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                {
                    oracleTransaction.Commit();
                }

            }
            else
            {
                // Any recorded error overrides Result, so a batch that is rolled back always
                // returns false.
                Result = false;
                //Roleback Tranasaction
                if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                {
                    mySqlTransaction.Rollback();
                }
                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                {
                    sqlTransaction.Rollback();

                }
                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                {
                    oracleTransaction.Rollback();
                }
            }
            // The logger is cleared before the error-list phase, which then repeats the same
            // disposal after each group.
            if (logger != null)
                logger.Dispose();//Object disposal
            logger = null;

            // The error-list phase runs only when the staging phase recorded no error.
            if (!webex.ErrorStatus)
            {
                try
                {
                    // Both xmlgaurdianloadstatus and xmlguardianstatus in the key read
                    // mq.xmlguardianstatus, so rows group on four distinct values and both columns
                    // receive the same value. For example, three sale rows where two share
                    // Entitytype, xmlincomplete, xmlrestartcount and xmlguardianstatus produce two
                    // inserts. ToList materialises the groups before the loop starts, and the Cast
                    // throws if any element is not GST_PushDataSale.
                    foreach (var faultygrp in objEntity.Cast<GST_PushDataSale>().GroupBy(mq => new
                    {
                        Entitytype = mq.Entitytype,
                        xmlincomplete = mq.xmlincomplete,
                        xmlgaurdianloadstatus = mq.xmlguardianstatus,
                        restartcount = mq.xmlrestartcount,
                        xmlguardianstatus = mq.xmlguardianstatus
                    }).ToList())
                    {

                        try
                        {
                            // Only Entitytype is escaped and quoted. The two status values pass
                            // through convert.ToInt32, while restartcount and xmlguardianstatus
                            // are concatenated as they are. The table name carries no schema
                            // prefix, unlike the staging inserts.
                            cmd_insert = @"INSERT INTO GST_StagingErrorList(Entitytype, xmlincomplete, xmlgaurdianloadstatus, restartcount, xmlguardianstatus) VALUES "
                            + "('" + CommonUtil.Escape(convert.ToString(faultygrp.Key.Entitytype)) + "'," +
                            "" + convert.ToInt32(faultygrp.Key.xmlincomplete) + "," +
                            "" + convert.ToInt32(faultygrp.Key.xmlgaurdianloadstatus) + "," +
                            "" + faultygrp.Key.restartcount + "," +
                            "" + faultygrp.Key.xmlguardianstatus + ")";

                            if (TryInsertErrorRecord(cmd_insert, ref webex))
                            {
                                Result = true;
                            }
                            else
                            {
                                Result = false;
                                ErrorHandler.AddError(ref webex);
                            }
                        }
                        catch (Exception ex)
                        {
                            Result = false;
                            ErrorHandler.AddError(ref webex);
                            ErrorHandler.AddError(ref webex, ex.FormatException());
                            // The format string puts the timestamp ({1}) before the exception text
                            // ({0}). Each entry lands in Dashboard_Error.txt in the backup folder.
                            ErrorLog.FileLog(Alralio.AppConfigInfo.BackupFolder + @"/Dashboard_Error.txt", string.Format("\r\nError at time:{1}\r\n{0}", ex.FormatException(), CommonUtil.GetDateTime()));
                        }
                        finally
                        {
                            // Each group commits or rolls back on its own, using webex.ErrorStatus
                            // as it stands after that group's insert.
                            if (!webex.ErrorStatus)
                            {
                                //Commit Transaction
                                if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                                {
                                    mySqlTransaction.Commit();
                                }
                                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                                {
                                    sqlTransaction.Commit();
                                }
                                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                                {
                                    oracleTransaction.Commit();
                                }

                            }
                            else
                            {
                                Result = false;
                                //Roleback Tranasaction
                                if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_MYSQL))
                                {
                                    mySqlTransaction.Rollback();
                                }
                                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_SQL))
                                {
                                    sqlTransaction.Rollback();

                                }
                                else if (convert.ToString(providerName).ToLower().Equals(WebFormsGST.DATABASE_ORACLE))
                                {
                                    oracleTransaction.Rollback();
                                }
                                // Only the time is written here; the detail was already added to
                                // webex by the failing step.
                                ErrorLog.FileLog(Alralio.AppConfigInfo.BackupFolder + @"/Dashboard_Error.txt", "\r\n" + "Error at time:" + CommonUtil.GetDateTime());
                            }
                            if (logger != null)
                                logger.Dispose();//Object disposal
                            logger = null;
                        }


                    }
                }
                catch (Exception ex)
                {
                    // Catches failures from the Cast or GroupBy, which happen before any group is
                    // inserted.
                    Result = false;
                    ErrorHandler.AddError(ref webex);
                    ErrorHandler.AddError(ref webex, ex.FormatException());
                }
            }

            // When the error-list phase ran, this is the outcome of the last group. Otherwise it
            // is the staging loop's result, already forced to false if the batch was rolled back.
            return Result;
        }

    }
}
