/*
 * Builds Oracle SQL and PL/SQL text that reads sales register data for one assessee, premises,
 * financial year and month, and runs it through the inherited SelectCommand, which returns a
 * DataSet. Each method first replaces the shared LstQuery dictionary, then fills it with named
 * statements, then passes the whole dictionary to SelectCommand in one call.
 * GetCurrentMonthDataNew picks its tables, filters and sort order from the party master type and
 * the requested register type. GetComparisonOf3bQuterly builds a fixed set of eighteen labelled
 * checks for the same period. On an exception both methods log it and return the DataSet they
 * created at the start, which stays empty if SelectCommand did not complete.
 */
using GSTEntity;
using GSTUtility;
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;

namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC:BaseDALC
    {
        /// <summary>
        /// Builds the current-month statements under the keys "Compos", "A2", "zpda", "zpdvz" and
        /// "zpdqq". The key set is the same on every path, but the SQL under "A2" and "zpdqq"
        /// depends on GlobalPartyMasterType and Type. Type defaults to 0 and is compared with the
        /// integer values of GstEnumSRType.B2B and B2C, so any other value takes the general
        /// branches. webexception is passed on to SelectCommand by ref, so errors it reports reach
        /// the caller.
        /// </summary>
        public DataSet GetCurrentMonthDataNew(double AssesseeId, double PremiseId, Int32 Fyear, String MonthId, ref BrasatiaException.BrasatiaException webexception,Int32 Type=0)
        {
            DataSet ds = new DataSet();
            // A fresh dictionary is needed so that no keys from an earlier call on this instance
            // are sent with this batch.
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Shared period filter appended to most statements. Single quotes in MonthId are
                // doubled, and null becomes an empty value. For example, MonthId "4" and Fyear 5
                // give "and MONTH_ID='4' and FYEAR_ID=5", and a quote inside MonthId, as in A'B,
                // is sent as 'A''B'.
                String sWhereBuyer6 = "and MONTH_ID='" + (MonthId ?? "").Replace("'", "''") + "' and FYEAR_ID=" + Fyear;
                // Anonymous PL/SQL block that walks a cursor ordered by SERIAL_NO and writes one
                // dbms_output line per row instead of returning rows. CURCOM becomes 0 when E_FLAG
                // is null or 0 and 1 otherwise. Each field is lpad-ed to a fixed width and the
                // fields are joined with '*', so a reader can split every line on that separator.
                // SERIAL_NO is left-padded with zeros to seven characters, so 42 becomes 0000042.
                LstQuery["Compos"] = "DECLARE " 
                               +"CURCOM SMALLINT; "
                                +"CURSOR CUR1 IS SELECT . " + ".E_FLAG SO "
                               +"WHERE . " + ".ASSESSEE_ID=" + AssesseeId + " AND . " + ".PREMISES_ID= " + PremiseId + "  "
                               +sWhereBuyer6+ " ORDER BY SERIAL_NO; "
                               +"BEGIN "
                               +"for emprec in CUR1 " 
                               +"LOOP "  
                               +""
                               +"IF(emprec.E_FLAG IS NULL OR emprec.E_FLAG=0) THEN "
                               +" CURCOM := 0; "   
                               +" ELSE "
                               +" CURCOM := 1; "
                               + " END IF;"
                               +" dbms_output.put_line(lpad(emprec.REP_CODE,3)||\'*\'||lpad(emprec.INVOICE_NO,25)||\'*\'|| lpad(emprec.INVOICE_DATE,10)||\'*\'||lpad(emprec.BUYER_REGID,15)||\'*\'||lpad(emprec.BUYER_NAME,40)||\'*\''"
                               +"||lpad(emprec.INV_VALUE,15)||\'*\'||lpad(emprec.ASSESSABLE_AMT,15)||\'*\'||lpad(EXAMT,15)||\'*\'||lpad(emprec.TAX_AMT,15)||\'*\'||lpad(emprec.ROUNDOFFVALUE,9)"
                               +"||\'*\'||lpad(emprec.E_COMM_REG_NO,20)||\'*\'||lpad(emprec.E_COMM_INV_NO,40)||\'*\'||lpad(emprec.E_COMM_REMARKS,100)||\'*\'||lpad(emprec.SP_PAY_FLAG,1)"
                               +"||\'*\'||lpad(emprec.SP_PAY_TO,70)||\'*\'||lpad(emprec.SP_PAY_LOCATION,20)||\'*\'||lpad(emprec.SP_PAY_STATE,3)||\'*\'||lpad(emprec.ISD,1)||\'*\'||lpad(emprec.RCM,1)  " 
                               + "||\'*\'||lpad(emprec.TOTAL,15)||\'*\'||lpad(emprec.GST_RATE_DT,20)||\'*\'||lpad(emprec.SAC_CODE,8)||\'*\'||lpad(CURCOM,1)||\'*\'||lpad(emprec.E_COMM_VALUE_DT,20)||\'*\'||lpad(emprec.SP_PAY_PIN,20)||\'*\'||lpad(emprec.INVOICETYPE,1) "
                               +"||\'*\'||lpad(emprec.SALEREGTYPE,2)||\'*\'||lpad(emprec.SERIAL_NO,7,\'0\')); "
                               +"END LOOP; "
                               +"END; ";

                // The two branches build the same keys and differ mainly in sort order: this
                // branch sorts by invoice date, while the else branch puts BUYER_REGID first so
                // rows group by buyer.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.RealType)
                {
                    // For B2B, only SALE_INVOICE_LATER rows with E_FLAG 0 are read. RCS_FLAG<>'Y'
                    // also drops rows whose RCS_FLAG is null, because a comparison with null is
                    // not true in SQL.
                    if (Type == Convert.ToInt32(GstEnumSRType.B2B))
                    {
                        LstQuery["A2"] = "SELECT SALE_INVOICE_LATER B "
                                 +"WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " AND E_FLAG IN (0) "
                                 + sWhereBuyer6 + " AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' "
                                 +" AND RCS_FLAG<>\'Y\' ORDER BY INVOICE_DATE ";
                    }
                    else
                    {
                        // Rows with E_FLAG 0 and rows with any other E_FLAG are combined with
                        // UNION ALL, so duplicates are kept. nvl treats a null BUYER_TURNOVER_FLAG
                        // as 'Y', so only rows flagged 'Q' are excluded.
                        LstQuery["A2"] = "SELECT SALE_INVOICE B "
                                 + "WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + "   AND E_FLAG IN (0) "
                                 + sWhereBuyer6 + "  AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' "
                                 +" ORDER BY INVOICE_DATE "
                                 + "UNION ALL "
                                 + "SELECT SALE_INVOICE B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " AND E_FLAG not IN (0) "
                                 + sWhereBuyer6 + "  AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' "
                                 + "ORDER BY ABS(INVOICE_DATE) ";
                    }
                    // "zpda" and "zpdvz" are given the same SALE_INVOICE_VAT query for the period,
                    // with no further filter.
                    LstQuery["zpda"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + "  "
                                + sWhereBuyer6.Replace("#FILTER#", "");
                    LstQuery["zpdvz"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                    + sWhereBuyer6.Replace("#FILTER#", "");
                    // B2C reads only BUYER_VATTYPE 3. nvl maps a null type to 0, so rows with no
                    // type are never included.
                    if (Type == Convert.ToInt32(GstEnumSRType.B2C))
                    {
                        LstQuery["zpdqq"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                       + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=3 ORDER BY ABS(INVOICE_DATE),SERIAL_NO ";
                    }
                    else
                    {
                        // For other types, rows with BUYER_VATTYPE 3 and rows with type 2 are
                        // combined. The final ORDER BY sorts the combined result by
                        // ABS(INVOICE_DATE) and then SERIAL_NO.
                        LstQuery["zpdqq"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                       + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=3 "
                                       + "UNION ALL "
                                       + "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                       + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=2 "
                                       + "ORDER BY ABS(INVOICE_DATE),SERIAL_NO ";
                    }
                }
                else
                {
                    // Same B2B filters as the other branch, with results ordered by BUYER_REGID
                    // before INVOICE_DATE.
                    if (Type == Convert.ToInt32(GstEnumSRType.B2B))
                    {
                        LstQuery["A2"] = "SELECT SALE_INVOICE_LATER B "
                                  + "WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " AND E_FLAG IN (0) "
                                  + sWhereBuyer6 + " AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' AND RCS_FLAG<>\'Y\' ORDER BY BUYER_REGID,INVOICE_DATE ";
                    }
                    else
                    {
                        // Same two E_FLAG groups as the other branch, sorted by buyer and then
                        // invoice date across the combined result.
                        LstQuery["A2"] = "SELECT SALE_INVOICE B "
                                   + "WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + "  AND E_FLAG IN (0) "
                                   + sWhereBuyer6 + "  AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' "
                                   + "UNION ALL "
                                   + "SELECT SALE_INVOICE B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " AND E_FLAG not IN (0) "
                                   + sWhereBuyer6 + "  AND nvl(BUYER_TURNOVER_FLAG,\'Y\')<>\'Q\' ORDER BY BUYER_REGID,INVOICE_DATE ";
                    }
                    LstQuery["zpda"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                + sWhereBuyer6.Replace("#FILTER#", "");
                    LstQuery["zpdvz"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                    + sWhereBuyer6.Replace("#FILTER#", "");
                    // Same VAT type split as the other branch, with ABS(BUYER_REGID) as the
                    // leading sort key.
                    if (Type == Convert.ToInt32(GstEnumSRType.B2C))
                    {
                        LstQuery["zpdqq"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                      + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=3 ORDER BY ABS(BUYER_REGID),INVOICE_DATE,SERIAL_NO ";
                    }
                    else
                    {
                        LstQuery["zpdqq"] = "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                      + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=3 "
                                      + "UNION ALL "
                                      + "SELECT SALE_INVOICE_VAT B WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId + " "
                                      + sWhereBuyer6 + " AND nvl(BUYER_VATTYPE,0)=2 "
                                      + "ORDER BY ABS(BUYER_REGID),INVOICE_DATE,SERIAL_NO ";
                    }
                }
                // All statements in LstQuery go to the database in one SelectCommand call. Errors
                // reported through webexception come back to the caller by ref.
                ds = SelectCommand(LstQuery, ref webexception);
                // Only reached when SelectCommand returns without throwing, so the end marker is
                // written only after a completed batch.
                ErrorLog.WriteLog(BrasatiaError, Constants.MethodEnd);
            }
            catch (Exception e)
            {
                // Any exception while building or running the batch ends here. It is logged and
                // not rethrown, so the caller gets the DataSet created at the start.
                ErrorLog.WriteLog(BrasatiaError, Constants.MethodError);
                LogHandler.LogError(BrasatiaError, Utils.ExceptionHandler(e));
            }
            return ds;
        }
        /// <summary>
        /// Builds eighteen labelled checks, str1 to str18, for one period and runs them in a single
        /// SelectCommand batch. Each statement selects a constant text label as ORDERS, which names
        /// the table or return section being checked. Some labels repeat under different
        /// conditions: 'X3BSUMMARY 5.A' in str8 and str14, 'X3BSUMMARY 5.B' in str9 and str17, and
        /// 'FILE_OF_31B' in str13 and str16.
        /// </summary>
        public DataSet GetComparisonOf3bQuterly(Double AssesseeId, Double PremiseId, Int32 Fyear, String MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Quotes are doubled before MonthId goes inside to_number('...'). The database
                // converts the text to a number, so a MonthId that is not numeric fails at
                // execution and ends in the catch block.
                String monthId = (MonthId ?? "").Replace("'", "''");
                // str1 and str2 check SALE_INVOICE_LATER. str2 only matches rows with negative
                // TAX_AMT where INV_VALUE is at least 50000, so an invoice of 49999.99 is not
                // matched.
                LstQuery["str1"] = "select \'SALE_INVOICE_LATER\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID= " + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND SALE_INVOICE_LATER.INVOICE_NO>0 ";
                LstQuery["str2"] = "select \'SALE_INVOICE_LATER\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID= " + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND SALE_INVOICE_LATER.TAX_AMT<0 AND INV_VALUE>=50000 ";
                // str3 and str4 make the same two checks against SALE_INVOICE_VAT, with the same
                // 50000 threshold in str4.
                LstQuery["str3"] = "select \'SALE_INVOICE_VAT\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND SALE_INVOICE_VAT.INVOICE_NO>0 ";
                LstQuery["str4"] = "select \'SALE_INVOICE_VAT\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND TAX_AMT<0 AND INV_VALUE>=50000 ";
                // ANNEX3 is checked for a present BUYER_REGID. ANNEX1 is checked for a present
                // INVOICE_NO in str6 and for negative TAX_AMT in str7.
                LstQuery["str5"] = "select \'ANNEX3\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND ANNEX3.BUYER_REGID IS NOT NULL ";
                LstQuery["str6"] = "select \'ANNEX1\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND ANNEX1.INVOICE_NO is not null ";
                LstQuery["str7"] = "select \'ANNEX1\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND ANNEX1.TAX_AMT<0 ";
                // str8 requires TRAN_TYPE and at least one of CPP_AMT, INPUT_SEZ_AMT or
                // INPUT_IMP_AMT to be present. The sections checked next need only TRAN_TYPE.
                LstQuery["str8"] = "select \'X3BSUMMARY 5.A\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL AND (CPP_AMT IS NOT NULL "
                            + "OR INPUT_SEZ_AMT IS NOT NULL OR INPUT_IMP_AMT IS NOT NULL) ";
                LstQuery["str9"] = "select \'X3BSUMMARY 5.B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL ";
                LstQuery["str10"] = "select \'X3BSUMMARY 6.A\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL ";
                LstQuery["str11"] = "select \'X3BSUMMARY 6.B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL ";
                LstQuery["str12"] = "select \'X3BSUMMARY 8\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL ";
                LstQuery["str13"] = "select \'FILE_OF_31B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL ";
                // str14 and str17 narrow sections 5.A and 5.B to rows with negative CPP_AMT.
                LstQuery["str14"] = "select \'X3BSUMMARY 5.A\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL AND CPP_AMT<0 ";
                LstQuery["str15"] = "select \'X3BSUMMARY 3.A\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND X3BSUMMARY.TRAN_TYPE IS NOT NULL ";
                // str13 and str16 split FILE_OF_31B by whether TRAN_TYPE is present or null, so
                // together they cover every row for the period.
                LstQuery["str16"] = "select \'FILE_OF_31B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NULL ";
                LstQuery["str17"] = "select \'X3BSUMMARY 5.B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND MONTH_ID=to_number(\'" + monthId + "\') AND FYEAR_ID=" + Fyear + " AND TRAN_TYPE IS NOT NULL AND CPP_AMT<0 ";
                LstQuery["str18"] = "Select \'X3BSUMMARY 3.B\' ORDERS FROM DUAL WHERE ASSESSEE_ID=" + AssesseeId + " AND PREMISES_ID= " + PremiseId
                            + " AND FYEAR_ID=" + Fyear + " AND MONTH_ID=to_number(\'" + monthId + "\') AND X3BSUMMARY.TRAN_TYPE IS NOT NULL ";
                // All eighteen statements are sent together, and webexception carries any reported
                // error back to the caller.
                ds = SelectCommand(LstQuery, ref webexception);
                ErrorLog.WriteLog(BrasatiaError, Constants.MethodEnd);
            }
            catch (Exception e)
            {
                ErrorLog.WriteLog(BrasatiaError, Constants.MethodError);
                LogHandler.LogError(BrasatiaError, Utils.ExceptionHandler(e));
            }
            // Returns the filled DataSet on success, or the empty one created at the start after a
            // logged exception.
            return ds;
        }
    }
}
