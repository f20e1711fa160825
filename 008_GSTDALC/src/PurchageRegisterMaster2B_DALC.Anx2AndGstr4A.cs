/*
 * Data-access methods that fetch GST purchase and return summaries from the database as DataSets.
 * Each method builds either SQL text or a stored-procedure parameter list and passes it to a
 * helper on m_objCommonFunctions: RunSqlDataSetWithMultipleCondition for labelled query lists,
 * RunProcedureDS for procedures. The query-list methods all reset and refill the same lstQuery
 * field, so two of them running at once on one instance would overwrite each other's list. Global
 * settings on ApplicationRegistration_DALC, the party master type and party level, decide query
 * arguments and parameter values. Most methods catch exceptions, log them and return the DataSet
 * as it stands, which may be empty.
 */
#pragma warning disable 1591

namespace GSTDALC
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.OleDb;
    using System.Data.SqlClient;
    using Microsoft.VisualBasic;
    
    using BrasatiaException;
    using System.Linq;
    using GSTEntity;
    using RegistrationCommn;
    using System.Xml.XPath;
    using System.Xml.Xsl;
    using System.Security.Authentication;
    using GSTUtility;
    
    using MySql.Data.MySqlClient;
    using System.Data.Common;
    using System.Net.Security;
    using Microsoft.Win32;
    using System.Security.Cryptography.X509Certificates;

    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Builds labelled SELECT fragments over the settled-invoice functions and runs them in one
        /// helper call. The result has one set of summary columns per fragment, each tagged with a
        /// NatureOfSupplies label.
        /// </summary>
        public DataSet GetGSTR2ASettledInvoicesANX2(double AsseseeId, double Premiseid, int Fyear, int Monthid, int IsISD, ref BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so a failure before the helper call returns no tables.
            DataSet Ds = new DataSet();
            // A new dictionary on each call keeps labels from an earlier call from clashing here,
            // because Dictionary.Add throws on a duplicate key.
            lstQuery = new Dictionary<string, string>();

            try
            {
                // In both party-master branches the fragments are identical except for a leading
                // space before Union. What differs is the party-level switch inside each branch.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST)
                {
                    // The party level sets how many arguments the NS_78 function gets: level 0
                    // passes six (assessee, premise, year twice, month twice), level 1 adds the
                    // assessee id as a seventh, and any other level adds both assessee and premise
                    // ids, making eight.
                    switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case 0:
                            // IFNULL turns a missing amount into 0 before CONVERT casts it to
                            // DECIMAL(18,2), so an absent total reads as 0.00, not NULL. This
                            // fragment takes the _NR columns of the function.
                            lstQuery.Add("/*20180926/BS_NS_78*/", " Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                            break;
                        case 1:
                            // Same as level 0 but with AsseseeId appended as a seventh function
                            // argument.
                            lstQuery.Add("/*20180926/BS_NS_78*/", " Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + "," + AsseseeId + ") S ");
                            break;
                        default:
                            // Same as level 0 but with AsseseeId and Premiseid appended, eight
                            // arguments in all.
                            lstQuery.Add("/*20180926/BS_NS_78*/", " Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + "," + AsseseeId + "," + Premiseid + ") S ");
                            break;
                    }
                }
                else
                {
                    switch ((int)ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case 0:
                            // Same text as the GST branch for level 0, without the leading space
                            // before Union.
                            lstQuery.Add("/*20180926/BS_NS_78*/", "Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                            break;
                        case 1:
                            lstQuery.Add("/*20180926/BS_NS_78*/", "Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + "," + AsseseeId + ") S ");
                            break;
                        default:
                            lstQuery.Add("/*20180926/BS_NS_78*/", "Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess,'Supply Reverse Charged-Unregistered[Summary Only(Pending)]' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_78] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + "," + AsseseeId + "," + Premiseid + ") S ");
                            break;
                    }
                }
                // IsISD == 0 adds two fragments, input tax distribution and non-RCM import of
                // services. Any other value adds those two plus the import-of-goods and
                // capital-goods fragments, four in all.
                if (IsISD == 0)
                {
                    //BS_NS_91 Input Tax distribution
                    lstQuery.Add("/*20180709/BS_NS_91*/", "Union SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst,0),DECIMAL(18,2)))As cgst,(CONVERT(IFNULL(S.sgst,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess,0),DECIMAL(18,2))) As cess,'Input Tax distribution (this includes the distribution of credit by way of amendments)' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_91] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                    //BS_NS_87 Import of service is NOT RCM eligible
                    lstQuery.Add("/*20180709/BS_NS_87*/", "Union /*20181113 check on '2' removed*/ SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst,0),DECIMAL(18,2)))As cgst,(CONVERT(IFNULL(S.sgst,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess,0),DECIMAL(18,2))) As cess,'Import of Services - NON RCM Eligible' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_87] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                }
                else
                {
                    //BS_NS_91 Input Tax distribution (Export of Service by ISD)
                    lstQuery.Add("/*20180709/BS_NS_91*/", "Union /*20200728/64713/Check on '4' added*/ SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst,0),DECIMAL(18,2)))As cgst,(CONVERT(IFNULL(S.sgst,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess,0),DECIMAL(18,2))) As cess,'Input Tax distribution (this includes the distribution of credit by way of amendments)' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_91] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                    // Every label within one call is distinct, so the Add calls in either branch
                    // cannot hit a duplicate key.
                    lstQuery.Add("/*20180709/BS_NS_87*/", "Union /*20181113 check on '2' removed*/ SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst,0),DECIMAL(18,2)))As cgst,(CONVERT(IFNULL(S.sgst,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess,0),DECIMAL(18,2))) As cess,'Import of Services - NON RCM Eligible' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_87] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Fyear + "," + Monthid + "," + Monthid + ") S ");
                    // Unlike the other fragments, this one and the next pass the arguments as
                    // year, month, year, month, not year, year, month, month.
                    lstQuery.Add("/*20181102*/", "Union /*20181113 check on '2' removed*/ SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess, 'Import of Goods - NON RCM Eligible' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_NS_79] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Monthid + "," + Fyear + "," + Monthid + ") S ");
                    // Capital-goods fragment; it reads the _NR columns and uses the same year,
                    // month, year, month argument order as the line above.
                    lstQuery.Add("/*20181102/CAPITAL_GOODS*/", "Union /*20181113 check on '2' removed*/ SELECT S.NoOfNilInvoices,(CONVERT(IFNULL(S.GrossAmount,0),DECIMAL(18,2))) As GrossAmount,(CONVERT(IFNULL(S.Taxablevalue_NR,0),DECIMAL(18,2))) As Taxablevalue,(CONVERT(IFNULL(S.igst_NR,0),DECIMAL(18,2))) As igst,(CONVERT(IFNULL(S.cgst_NR,0),DECIMAL(18,2))) As cgst,(CONVERT(IFNULL(S.sgst_NR,0),DECIMAL(18,2))) As sgst,(CONVERT(IFNULL(S.cess_NR,0),DECIMAL(18,2))) As cess, 'Import of Goods - For Capital Goods' As 'NatureOfSupplies' from [dbo].[USP_GSTR_2_SETTLED_INVOICES_CAPITAL_GOODS] (" + AsseseeId + "," + Premiseid + "," + Fyear + "," + Monthid + "," + Fyear + "," + Monthid + ") S ");
                }

                // The helper takes the whole labelled list together with the ref exception object,
                // so database errors can come back through webexception as well as by throwing.
                Ds = m_objCommonFunctions.RunSqlDataSetWithMultipleCondition(this, lstQuery, ref webexception);

                // Reached only when the helper returns without throwing.
                WriteLogFile(BrasatiaError, "Normal Return");

            }
            catch (Exception ex)
            {
                // This method logs to BrasatiaError rather than to the webexception passed in, and
                // returns whatever Ds holds at that point.
                WriteLogFile(BrasatiaError, ConstValues.SP_SQL_EXCEPTION);
                WriteErrorInCatch(BrasatiaError, GetExceptionMsg(ex));
            }
            return Ds;
        }

        public DataSet GetGSTR_4ADataAnnualy2A(int Module, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException webexception)
        {
            DataSet Ds = new DataSet();
            // The four slots default to 4, 5, 6 and 7. A slot changes only when month 1, 2, 3 or 4
            // falls inside the range scanned below.
            int monthid1 = 4;
            int monthid2 = 5;
            int monthid3 = 6;
            int monthid4 = 7;

            // The variable named monthid carries Module, not a month, and is bound to @pi_module.
            int monthid = Module;

            // When MonthFrom is between 1 and 12 and MonthTo is smaller, the loop runs from
            // MonthTo up to MonthFrom, so a reversed range is still walked upward.
            if (MonthFrom > 0 && MonthFrom <= 12 && MonthTo < MonthFrom)
            {
                // Example: MonthFrom 6, MonthTo 2 scans months 2 to 6, setting monthid2=2,
                // monthid3=3 and monthid4=4, while monthid1 keeps its default 4.
                for (int i = MonthTo; i <= MonthFrom; i++)
                {
                    // Month i from 1 to 4 goes into slot i. Months 5 to 12, or any other value,
                    // match no case and change nothing.
                    switch (i)
                    {
                        case 1:
                            {
                                monthid1 = i;
                                break;
                            }

                        case 2:
                            {
                                monthid2 = i;
                                break;
                            }

                        case 3:
                            {
                                monthid3 = i;
                                break;
                            }

                        case 4:
                            {
                                monthid4 = i;
                                break;
                            }
                    }
                }
            }
            else
            {
                // Example: MonthFrom 1, MonthTo 3 sets the slots to 1, 2, 3, and monthid4 keeps 7.
                // If MonthFrom is greater than MonthTo here, which can happen when MonthFrom is
                // outside 1 to 12, the loop does not run and all four defaults remain.
                for (int i = MonthFrom; i <= MonthTo; i++)
                {
                    switch (i)
                    {
                        case 1:
                            {
                                monthid1 = i;
                                break;
                            }

                        case 2:
                            {
                                monthid2 = i;
                                break;
                            }

                        case 3:
                            {
                                monthid3 = i;
                                break;
                            }

                        case 4:
                            {
                                monthid4 = i;
                                break;
                            }
                    }
                }
            }

            try
            {
                // Only this database type reaches the procedure call. For any other type the
                // method returns an empty DataSet without logging.
                if (AppDatabasetype == DatabaseType.MicrosoftSQLServer)
                {
                    List<MySqlParameter> p = new List<MySqlParameter>();
                    p.Add(new MySqlParameter("@pi_fyear", Fyear));
                    p.Add(new MySqlParameter("@pi_AssesseeId", AssesseeId));
                    p.Add(new MySqlParameter("@pi_PremiseId", PremiseId));
                    // The party master type enum goes in as its integer value.
                    p.Add(new MySqlParameter("@pi_partymasterttype", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    p.Add(new MySqlParameter("@pi_monthid1", monthid1));
                    p.Add(new MySqlParameter("@pi_monthid2", monthid2));
                    p.Add(new MySqlParameter("@pi_monthid3", monthid3));
                    p.Add(new MySqlParameter("@pi_monthid4", monthid4));
                    p.Add(new MySqlParameter("@pi_module", monthid));
                    // A PremiseId of 0 selects the customer-level procedure and any other id the
                    // premise-level one. Both get the same nine parameters.
                    if (PremiseId == 0)
                        Ds = m_objCommonFunctions.RunProcedureDS(this, "USP_GET_CDNR4A_CUSTOMERLEVEL_DATASET_ANNUALLY2A", p, ref webexception);
                    else
                        Ds = m_objCommonFunctions.RunProcedureDS(this, "USP_GET_CDNR4A_PREMISELEVEL_DATASET_ANNUALLY2A", p, ref webexception);

                }
            }

            catch (Exception ex)
            {
                // Logs to BrasatiaError and returns Ds, which is still empty if the failure came
                // before RunProcedureDS returned.
                WriteLogFile(BrasatiaError, ConstValues.SP_SQL_EXCEPTION);
                WriteErrorInCatch(BrasatiaError, GetExceptionMsg(ex));
            }
            return Ds;
        }

        /// <summary>
        /// Runs two queries that list the distinct BillMonth values, in ascending order, for rows
        /// with 2bsummstatus 2 for this assessee and premise. The first query covers BillYear Fyear
        /// and the second Fyear - 1, so the result has one table per year.
        /// </summary>
        public DataSet GetDownloadedCDNRmonthList(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException webexception)
        {
            DataSet Ds = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                lstQuery.Add("/*BS_NS_75*/", "SELECT Distinct BillMonth FROM view_settledetails_vcaac where PremiseId=" + PremiseId + " and BillYear=" + Fyear + " and 2bsummstatus=2 and AssesseeId=" + AssesseeId + " order by BillMonth asc");
                // Fyear - 1 gives the previous year's months. With Fyear 2021 this query reads
                // BillYear 2020.
                lstQuery.Add("/*NS_BS_76-75-2B*/", "SELECT Distinct BillMonth FROM view_settledetails_vcaac where PremiseId=" + PremiseId + " and BillYear=" + (Fyear - 1) + " and 2bsummstatus=2 and AssesseeId=" + AssesseeId + " order by BillMonth asc");

                Ds = m_objCommonFunctions.RunSqlDataSetWithMultipleCondition(this, lstQuery, ref webexception);
                // The helper may report a database error through webexception instead of throwing,
                // so its message is checked against the SQL-exception constant and logged when it
                // matches.
                if (m_objGenericException.GetExceptionMsg(webexception).Equals(ConstValues.SP_SQL_EXCEPTION))
                {
                    WriteLogFile(webexception, ConstValues.SP_SQL_EXCEPTION);
                }
            }
            catch (Exception ex)
            {
                // This method and GetDataSet log to webexception, where the first two methods log
                // to BrasatiaError.
                WriteLogFile(webexception, ConstValues.SP_SQL_EXCEPTION);
                WriteErrorInCatch(webexception, GetExceptionMsg(ex));
            }
            return Ds;
        }

        /// <summary>
        /// Runs caller-supplied SQL strings from AL as one labelled batch. The id, year and month
        /// parameters play no part in the queries built here.
        /// </summary>
        public DataSet GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException webexception)
        {
            DataSet Ds = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // An empty AL leaves the dictionary empty, and the empty dictionary is still
                // handed to the helper.
                for (int i = 0; i < AL.Count; i++)
                {
                    // Labels use the index plus 100, so entries 0, 1, 2 get QUERY-100, QUERY-101,
                    // QUERY-102 and stay unique. Convert.ToString turns a null entry into an empty
                    // string.
                    lstQuery.Add("/*NS_BS_107*/ QUERY-" + (i + 100), Convert.ToString(AL[i]));
                }

                Ds = m_objCommonFunctions.RunSqlDataSetWithMultipleCondition(this, lstQuery, ref webexception);
                // Same check as in GetDownloadedCDNRmonthList for an error passed back through
                // webexception.
                if (m_objGenericException.GetExceptionMsg(webexception).Equals(ConstValues.SP_SQL_EXCEPTION))
                {
                    WriteLogFile(webexception, ConstValues.SP_SQL_EXCEPTION);
                }
            }
            catch (Exception ex)
            {
                WriteLogFile(webexception, ConstValues.SP_SQL_EXCEPTION);
                WriteErrorInCatch(webexception, GetExceptionMsg(ex));
            }
            return Ds;
        }

        /// <summary>
        /// Calls the 2A/2B calculation procedure for one return period. There is no try/catch here,
        /// so an exception from building parameters or from RunProcedureDS (unless the helper
        /// handles it) goes straight to the caller.
        /// </summary>
        public DataSet Get2BSummarConsolidated(long Assesseeid, long PremiseId, int args_fyear, int args_monthid, int arg_eligibilty, int arg_ReturnPeriod, ref BrasatiaException webexception)
        {
            DataSet Ds = new DataSet();
            // For any other database type the method returns an empty DataSet.
            if (AppDatabasetype == DatabaseType.MicrosoftSQLServer)
            {
                List<MySqlParameter> p = new List<MySqlParameter>();
                p.Add(new MySqlParameter("@pi_AssesseeId", Assesseeid));
                p.Add(new MySqlParameter("@pi_PremiseId", PremiseId));
                p.Add(new MySqlParameter("@pi_fyear", args_fyear));
                p.Add(new MySqlParameter("@pi_financialmonth", args_monthid));
                // The argument named arg_eligibilty is bound to the @pi_IsRcm parameter.
                p.Add(new MySqlParameter("@pi_IsRcm", arg_eligibilty));
                p.Add(new MySqlParameter("@pi_returnperiod", arg_ReturnPeriod));
                // A GST party master type sends 4; every other type sends 7.
                p.Add(new MySqlParameter("@pi_partymasterttype", ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.GST ? 4 : 7));
                Ds = m_objCommonFunctions.RunProcedureDS(this, "USP_GSTR2A_2B_EXTERNAL_CALCULATION_DATA", p, ref webexception);

            }
            // Returns the procedure's DataSet, or the empty one created at the start if the
            // database-type check failed.
            return Ds;
        }
    }
}
