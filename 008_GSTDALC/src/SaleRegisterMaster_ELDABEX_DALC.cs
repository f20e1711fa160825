/*
 * Reads GST sale-register data for one assessee, premise, financial year and month, and answers
 * yes/no questions about the matching B2B sales and GSTR-1A rows. Each method follows the same
 * path: it fills the shared DicParam dictionary with SQL text under @strSQL-style keys, plus
 * @-named values where the statement uses placeholders. It then hands the dictionary to the
 * inherited Execute and either returns the DataSet or reduces it to a bool from the first row of
 * the first table. The tables queried are chosen at call time from the static
 * ApplicationRegistration_DALC settings, so one call can read test, live-test or live tables.
 * Exceptions are logged and passed to BrasatiaError.ThrowBrasatiaException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using System.Text.RegularExpressions;

namespace GSTDALC
{
   public  partial class SaleRegisterMaster_ELDABEX_DALC : BaseDALC
    {
       
        /// <summary>
        /// Holds the statements and values for the next Execute call. Each public method replaces
        /// it with a new dictionary before adding keys, so entries never carry over from an earlier
        /// call, and the instance keeps only the latest call's set.
        /// </summary>
        Dictionary<string, string> DicParam;
        public SaleRegisterMaster_ELDABEX_DALC(GSTApplicatationClass  obj_GSTApplicatationClass):base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region get SaleRegisterMaster

                DicParam.Add("@strSQL2", "SELECT * FROM saleregister_eldabex_temp WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId);

                DicParam.Add("@strSQL3", "SELECT * FROM saleregister_eldabex where RecordTypeFlag='N' AND AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId);

                // Execute reports problems through webexception. Exceptions thrown here are logged
                // and then raised again as a BrasatiaException, so the return line below runs only
                // on success.
                ds = Execute(DicParam, ref webexception);
               

                #endregion

                // Writes the completion message to the thread log only after Execute has returned
                // without throwing.
                BrasatiaError.ThreadLogWriter("GetDataForComparison Ends");

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("GetDataForComparison");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return ds;

        }

        public DataSet GetDataForComparison(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region get SaleRegisterMaster
                DicParam.Add("@strSQL", "SELECT * FROM saleregister_eldabex_temp WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");

                DicParam.Add("@strSQL1", "SELECT * FROM saleregister_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");

                DicParam.Add("@strSQL2", "SELECT * FROM saleregister_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND AcceptedBy!=0 ORDER BY Id");

                DicParam.Add("@strSQL3", "SELECT * FROM saleregister_eldabex_temp WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND AcceptedBy!=0 ORDER BY Id");

                DicParam.Add("@strSQL7", "SELECT * FROM saleregisterdetail_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");

                // @strSQL4 is added only when GlobalPartyMasterType is Developement, so in any
                // other mode the result carries no B2B sales table. Within Developement, Testing
                // reads saleregister_eldabex_test rather than a b2b table. Any ApplicationDatatype
                // not listed here also adds no @strSQL4.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Developement)
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Testing)
                    {
                        DicParam.Add("@strSQL4", "SELECT * FROM saleregister_eldabex_test WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.TestingB2B)
                    {
                        // TestingB2B and LiveTest both read the same b2bsales_eldabex_test table,
                        // while Live reads b2bsales_eldabex.
                        DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex_test WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                    {
                        DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                    {
                        DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex_test WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                }

                // The dictionary holds five or six statements depending on the branch above, and
                // all of them go to Execute in a single call.
                ds = Execute(DicParam, ref webexception);
               

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("GetDataForComparison");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return ds;

        }

        public DataSet GetDataForRollBack(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region get SaleRegisterMaster

                DicParam.Add("@strSQL", "SELECT * FROM saleregister_eldabex_temp WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND RecordType!='DEL'");

                DicParam.Add("@strSQL1", "SELECT * FROM saleregister_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND RecordType!='DEL'");

                DicParam.Add("@strSQL2", "SELECT * FROM saleregister_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND RecordType!='DEL' AND AcceptedBy!=0 ORDER BY Id");

                DicParam.Add("@strSQL3", "SELECT * FROM saleregister_eldabex_temp WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND RecordType!='DEL' AND AcceptedBy!=0 ORDER BY Id");

                DicParam.Add("@strSQL7", "SELECT * FROM saleregisterdetail_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND RecordType!='DEL' ORDER BY Id");

                // In Developement, both B2B queries read the _test tables whatever the
                // ApplicationDatatype is. Otherwise Live reads the main tables, LiveTest reads the
                // _livetest tables, and any other datatype adds neither @strSQL4 nor @strSQL8.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Developement)
                {
                    DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex_test WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");

                    DicParam.Add("@strSQL8", "SELECT * FROM b2bcreditdebitnote_eldabex_test WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                }
                else
                {
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                    {
                        DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                    {
                        DicParam.Add("@strSQL4", "SELECT * FROM b2bsales_eldabex_livetest WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }

                    // This check repeats the conditions of the block above, so @strSQL4 and
                    // @strSQL8 are always added together or not at all.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                    {
                        DicParam.Add("@strSQL8", "SELECT * FROM b2bcreditdebitnote_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                    {
                        DicParam.Add("@strSQL8", "SELECT * FROM b2bcreditdebitnote_eldabex_livetest WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " ORDER BY Id");
                    }
                }  

                // Added in every branch, so the other-details and gst1apdf tables are requested
                // whatever the mode or datatype.
                DicParam.Add("@strSQL5", "SELECT * FROM gstr1_otherdetails_eldabex WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId);

                DicParam.Add("@strSQL6", "SELECT * FROM gst1apdf WHERE AssesseeCode=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId);

                ds = Execute(DicParam, ref webexception);
               

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("GetDataForRollBack");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return ds;

        }

        /// <summary>
        /// Returns true when gst1apdf holds a row for the period. Unlike the readers above, it
        /// binds the period through named placeholders, turning each number into a string by
        /// concatenating it with an empty string.
        /// </summary>
        public bool CheckIfGSTR1AExists(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool exists = false;
            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region 


                DicParam.Add("@strSQL", "SELECT AssesseeCode FROM gst1apdf WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId=@MonthId");
                DicParam.Add("@AssesseeCode", AssesseeId + "");
                DicParam.Add("@PremiseId", PremiseId + "");
                DicParam.Add("@Fyear", Fyear + "");
                DicParam.Add("@MonthId", MonthId + "");
                ds = Execute(DicParam, ref webexception);

                // exists stays false when there is no DataSet, no table or no rows. It also stays
                // false when a row is found but its AssesseeCode converts to 0 or less; for
                // example, a row with AssesseeCode 0 still yields false.
                if (ds != null)
                {
                    // The table's presence is checked through OP_TABLE_NAME, while the row count
                    // and value are read from the table at position 0.
                    if (ds.Tables[OP_TABLE_NAME] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            if (convertor.ToInt32(ds.Tables[0].Rows[0]["AssesseeCode"]) > 0)
                                exists = true;
                        }
                    }
                }

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("CheckIfGSTR1AExists");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return exists;

        }

        public DataSet GetDataById(long Id, ref BrasatiaException.BrasatiaException webexception)
        {

            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region get SaleRegisterMaster

                // The INNER JOINs keep the row only when the store has a service registration and
                // a beat configuration whose ValidUpto is later than the database's current time.
                // The LEFT JOINs keep it when no destination or beat area matches, leaving those
                // columns null. If several valid registration or configuration rows match, the
                // detail row repeats once for each combination.
                DicParam.Add("@strSQL", "SELECT saleregisterdetail_eldabex.*,SB.StoreName,SB.StoreCode,AD.AddressDestinationName AS Unit,AD.DestinationAreaCode AS AreaCode,AD.UnitCode,BeatName,AD.DestinationAreaCode,AD.AddressDestinationCode FROM saleregisterdetail_eldabex INNER JOIN serviceregistration_rule_eldabex SR ON SR.StoreId=saleregisterdetail_eldabex.StoreId INNER JOIN  storebeatconfiguration_eldabex SB ON SB.StoreId=SR.StoreId LEFT JOIN address_destination_master AD ON AD.AddressDestinationCode=SB.DestinationAreaCode   LEFT JOIN beatarea_rule_eldabex BR ON BR.BeatId=SB.BeatSpecial  WHERE SB.ValidUpto>NOW() AND SR.ValidUpto>NOW() AND  saleregisterdetail_eldabex.Id=" + Id);

                // Not subject to the join or validity conditions, so this table still returns the
                // row when @strSQL returns none.
                DicParam.Add("@strSQL2", " SELECT * FROM saleregisterdetail_eldabex WHERE Id=" + Id);


                ds = Execute(DicParam, ref webexception);


                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("GetDataById");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return ds;

        }

        /// <summary>
        /// Returns true when the period has at least one B2B sales row whose TurnOver is 5000000 or
        /// more. LIMIT 1 stops the query at the first match, because only existence is checked.
        /// </summary>
        public bool IfPendingActionsFound(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool exists = false;
            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region 
                // Only Live and LiveTest add a query. For any other ApplicationDatatype, DicParam
                // goes to Execute empty, and the result depends on what Execute returns for an
                // empty dictionary.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId=@MonthId AND TurnOver>=5000000 LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    DicParam.Add("@MonthId", MonthId + "");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex_livetest WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId=@MonthId AND TurnOver>=5000000 LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    DicParam.Add("@MonthId", MonthId + "");
                }
              
                // Logged with the same completion text as the comparison reader, not this method's
                // name.
                ds = Execute(DicParam, ref webexception);

                BrasatiaError.ThreadLogWriter("GetDataForComparison Ends");


                // Uses the same existence test as CheckIfGSTR1AExists, applied to the Id column: a
                // first row with Id above 0 sets exists to true.
                if (ds != null)
                {
                    if (ds.Tables[OP_TABLE_NAME] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            if (convertor.ToInt32(ds.Tables[0].Rows[0]["Id"]) > 0)
                                exists = true;
                        }
                    }
                }

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("IfPendingActionsFound");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return exists;

        }

        /// <summary>
        /// Checks several months at once, passed as a comma-separated string, and returns true if
        /// any B2B sales row exists in any of them. Unlike IfPendingActionsFound, it applies no
        /// TurnOver condition.
        /// </summary>
        public bool IfPendingActionsFoundQtry(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool exists = false;
            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region 
                // Removes every character except digits and commas before the list is spliced into
                // IN(...), which is the only filtering the value gets here; for example, "4, 5;6"
                // becomes "4,56" and "4, 5,6" becomes "4,5,6". A null or fully stripped value
                // leaves the list empty, giving IN() in the statement.
                MonthId = Regex.Replace(MonthId ?? "", "[^0-9,]", "");
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId IN(" + MonthId + ") LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    // The statement embeds the month list directly and contains no @MonthId
                    // placeholder, but the cleaned string is still added under that key.
                    DicParam.Add("@MonthId", MonthId + "");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex_livetest WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId IN(" + MonthId + ") LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    DicParam.Add("@MonthId", MonthId + "");
                }

                // As in IfPendingActionsFound, an ApplicationDatatype other than Live or LiveTest
                // leaves the dictionary empty at this point.
                ds = Execute(DicParam, ref webexception);

                BrasatiaError.ThreadLogWriter("GetDataForComparison Ends");


                if (ds != null)
                {
                    if (ds.Tables[OP_TABLE_NAME] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            if (convertor.ToInt32(ds.Tables[0].Rows[0]["Id"]) > 0)
                                exists = true;
                        }
                    }
                }

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("IfPendingActionsFoundQtry");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return exists;

        }

        /// <summary>
        /// Returns true when any B2B sales row for the period has a nonzero AcceptedBy. It uses the
        /// same Live/LiveTest table choice as IfPendingActionsFound, and other datatypes again add
        /// no statement.
        /// </summary>
        public bool IfActionsTakenin1A(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool exists = false;
            DataSet ds = new DataSet();
            DicParam = new Dictionary<string, string>();
            try
            {

                #region 
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.Live)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId=@MonthId AND AcceptedBy!=0 LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    DicParam.Add("@MonthId", MonthId + "");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDatatype.LiveTest)
                {
                    DicParam.Add("@strSQL", "SELECT Id FROM b2bsales_eldabex_livetest WHERE AssesseeCode=@AssesseeCode AND PremiseId=@PremiseId AND Fyear=@Fyear AND MonthId=@MonthId AND AcceptedBy!=0 LIMIT 1");
                    DicParam.Add("@AssesseeCode", AssesseeId + "");
                    DicParam.Add("@PremiseId", PremiseId + "");
                    DicParam.Add("@Fyear", Fyear + "");
                    DicParam.Add("@MonthId", MonthId + "");
                }

                ds = Execute(DicParam, ref webexception);

                BrasatiaError.ThreadLogWriter("IfActionsTakenin1A Ends");


                if (ds != null)
                {
                    if (ds.Tables[OP_TABLE_NAME] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            // convertor.ToInt32 turns the Id into an int, and only a value above 0
                            // counts as a match.
                            if (convertor.ToInt32(ds.Tables[0].Rows[0]["Id"]) > 0)
                                exists = true;
                        }
                    }
                }

                #endregion

            }
            catch (Exception ex)
            {
                BrasatiaError.ThreadLogWriter("IfActionsTakenin1A");

                BrasatiaError.ThrowBrasatiaException(ex.Message);
            }

            return exists;

        }

    }
}
