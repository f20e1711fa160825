/*
 * Builds a batch of SQL UPDATE statements that move rows of t_gstr2avskey between state values for
 * one assessee premises, financial year and month, then runs the batch through dbEngine and
 * returns the resulting DataSet. The party master type and party level choose the first statement,
 * and IsISD chooses which follow-up statements join it. Every statement finds its target GSTINs
 * through a subquery that resolves the premises' state GSTIN from its PremisesType=1 address row
 * joined to State. The statements are collected in the shared lstQuery field, which is replaced on
 * each call. Failures are logged and do not propagate as exceptions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using GSTUtility;
using GSTUtility.BusinessObjects;
using GSTUtility.Resources;
using WebtelException;
using System.Security.Cryptography;
using GSTEntity;
#region AdditionalUsing
using System.Windows.Forms;


#endregion

namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {


        /// <summary>
        /// Returns whatever dbEngine.ExecuteDataSet yields for the batch, or an empty DataSet if
        /// anything throws before that result is assigned. All arguments are placed into the SQL
        /// text with String.Format, so the doubles format in the current culture; for example,
        /// AsseseeId 101 and Premiseid 2 become '101' and '2' in the WHERE clauses. IsISD is
        /// compared only against zero, so any non-zero value takes the second branch.
        /// </summary>
        public DataSet GetGSTR2ASettledInvoices(double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, Int32 IsISD, ref WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet so that the catch path still returns a non-null object to
            // the caller.
            DataSet dsTemp = new DataSet();
            #region Query
            // A fresh dictionary is assigned on every call so that keys from an earlier call do
            // not remain in the batch. Each branch below adds a given key at most once, which
            // keeps Dictionary.Add from throwing on duplicates.
            lstQuery = new Dictionary<string, string>();
            // Both query building and execution sit inside this try, so a failure in either ends
            // up in the same logging path below.
            try
            {
                #region MakeQuery
                // Regular party masters resolve the premises directly from P_AssesseBasicInfo and
                // P_AssesseePremisesInfo. The other path, in the else-if branches, goes through
                // the M_ExpertInfo, M_ExpertHandling and M_AssesseeGSTHandling chain, so only
                // premises linked to a handling record match there.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.Regular)
                {
                    // In the subquery, the address is left-joined, but the following inner join on
                    // pi.StateID drops any premises that has no PremisesType=1 address. In that
                    // case the IN list is empty and the update touches no rows.
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.PartyLevel.State_Level)
                    {
                        lstQuery.Add("Update1"
                                     , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from P_AssesseBasicInfo a 
                                                        inner join P_AssesseePremisesInfo p on a.AssesseeID=p.AssesseeID
                                                        left outer join p_assesseeaddress pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID and pi.PremisesType=1
                                                        inner join state s on pi.StateID=s.state_id where a.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}';", AsseseeId, Premiseid, Fyear, Monthid));
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.PartyLevel.Central_Level)
                    {
                        // Same statement as the State_Level branch, with an added state=1
                        // condition on the target rows.
                        lstQuery.Add("Update1"
                                     , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from P_AssesseBasicInfo a 
                                                        inner join P_AssesseePremisesInfo p on a.AssesseeID=p.AssesseeID
                                                        left outer join p_assesseeaddress pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID and pi.PremisesType=1
                                                        inner join state s on pi.StateID=s.state_id where a.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1;", AsseseeId, Premiseid, Fyear, Monthid));
                    }
                    else
                    {
                        // Besides the premises GSTIN, FY and month, this variant also filters on
                        // O_GSTIN and O_RetPeriod. Those are filled from the fourth and fifth
                        // format arguments, which here are Premiseid and Monthid.
                        lstQuery.Add("Update1"
                                     , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from P_AssesseBasicInfo a 
                                                        inner join P_AssesseePremisesInfo p on a.AssesseeID=p.AssesseeID
                                                        left outer join p_assesseeaddress pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID and pi.PremisesType=1
                                                        inner join state s on pi.StateID=s.state_id where a.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1  and O_GSTIN='{4}' and O_RetPeriod='{5}' ;", AsseseeId, Premiseid
                                                       , Fyear, Monthid, Premiseid, Monthid));
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.PartyLevel.State_Level)
                {
                    // Expert-handled assessee at state level: the same update as the regular
                    // state-level case, but the GSTIN is resolved through the expert handling
                    // chain.
                    lstQuery.Add("Update1"
                                 , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and p.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1;", AsseseeId, Premiseid, Fyear, Monthid));
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == GSTUtility.PartyLevel.Central_Level)
                {
                    // Central level adds an O_GSTIN filter taken from the assessee's own GSTIN in
                    // p_assesseebasicinfo, plus O_RetPeriod matched against Monthid. Note that {4}
                    // here is written without quotes, unlike {0}.
                    lstQuery.Add("Update1"
                                 , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and p.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1 and O_GSTIN in(select GSTIN from p_assesseebasicinfo where AssesseeID={4}) and O_RetPeriod='{5}';"
                                                  , AsseseeId, Premiseid, Fyear, Monthid, AsseseeId, Monthid));
                }
                else
                {
                    // Fallback level: the O_GSTIN lookup is narrowed further by both AssesseeID
                    // and PremisesID, so this case uses seven format arguments, with Monthid
                    // appearing twice.
                    lstQuery.Add("Update1"
                                 , String.Format(@" Update t_gstr2avskey set state=1 where 
                                                        GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and p.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1 and O_GSTIN in(select GSTIN from p_Assesseebasicinfo where AssesseeID={4} and PremisesID={5}) and O_RetPeriod='{6}';"
                                                  , AsseseeId, Premiseid, Fyear, Monthid, AsseseeId, Premiseid, Monthid));
                }
                // IsISD equal to zero adds two statements, Update3 and Update4. Any other value
                // adds four: a different Update3, the same Update4, Update10 and Update11.
                if (IsISD == 0)
                {
                    // Moves ACTION 5 rows with DOCTYPE 1 that are still at state 1 to state 3. A
                    // row qualifies when a row in T_GSTR3B_SALES or T_GSTR3B_RCM_SALES has the
                    // same FY, invoice number equal to DOCNO and invoice date equal to DOCDT cast
                    // to DATE, or when GSTR4Invoice is 1. The cast drops any time part, so a DOCDT
                    // stored with a time still matches the invoice date.
                    lstQuery.Add("Update3"
                                    , String.Format(@"UPDATE t_gstr2avskey GS SET state=3 WHERE ACTION IN(5) 
                                                        AND GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                        and FY='{2}' and Month='{3}' and state=1  AND DOCTYPE =1
                                                        and (EXISTS(SELECT 'X' FROM T_GSTR3B_SALES S WHERE S.FY=GS.FY AND INVOICENO=GS.DOCNO AND INVOICEDATE=CAST(GS.DOCDT AS DATE)
                                                        UNION ALL SELECT 'X' FROM T_GSTR3B_RCM_SALES S WHERE S.FY=GS.FY AND INVOICENO=GS.DOCNO
                                                        AND INVOICEDATE=CAST(GS.DOCDT AS DATE) )|| GSTR4Invoice = 1) ;"
                                                    , AsseseeId, Premiseid, Fyear, Monthid));
                    // Covers the remaining ACTION 5 rows still at state 1, meaning every DOCTYPE
                    // other than 1, and sets state 3 with ACTION2=1. Its DOCTYPE filter is the
                    // complement of the one in Update3, so the two statements never touch the same
                    // row.
                    lstQuery.Add("Update4"
                                   , String.Format(@" UPDATE t_gstr2avskey SET state=3,ACTION2=1 WHERE ACTION IN(5) AND GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')and FY='{2}' and Month='{3}'
                                                        and state=1  AND DOCTYPE !=1 ;", AsseseeId, Premiseid, Fyear, Monthid));

                }
                else
                {
                    // Collects, by TGSTR2AVSGENERATIONKEY, the rows at state 1 and ALERT 1 for
                    // this premises and period whose GSTIN is tagged to an Addtaxpayer='Y' row of
                    // the same FY and month. The tag comes either from t_taxpayer_gstinTagging
                    // (GSTIN1) or from T_SGSTIN_GSTINTAGGING (SGSTIN2). Matching rows get STATE=2
                    // and ALERT=2 only when E_FY and E_MONTH are both set and each differs from
                    // the row's own value. For example, FY 5, MONTH 4 with E_FY 6, E_MONTH 4 is
                    // left alone because the months are equal.
                    lstQuery.Add("Update3"
                                 , String.Format(@"UPDATE t_gstr2avskey d INNER JOIN 
                                                 (SELECT DISTINCT GS.GSTIN,GS.FY,GS.MONTH,GS.TGSTR2AVSGENERATIONKEY FROM t_gstr2avskey GS
                                                 INNER JOIN (SELECT G.GSTIN,G.FY,G.MONTH,GSTIN1 FROM t_gstr2avskey G INNER JOIN t_taxpayer_gstinTagging tg ON tg.GSTIN=g.GSTIN 
                                                 WHERE Addtaxpayer='Y') G ON GS.GSTIN=G.GSTIN1 AND GS.FY=G.FY AND GS.MONTH=G.MONTH and GS.GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                 inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                 inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                 inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                 inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                 left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1
                                                 inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                            and GS.FY='{2}' AND GS.MONTH='{3}' AND GS.STATE=1 AND GS.ALERT =1
                                                 UNION ALL SELECT DISTINCT GS.GSTIN,GS.FY,GS.MONTH,TGSTR2AVSGENERATIONKEY FROM t_gstr2avskey GS
                                                 INNER JOIN (SELECT M.GSTIN,M.FY,M.MONTH,SGSTIN2 FROM t_gstr2avskey M INNER JOIN T_SGSTIN_GSTINTAGGING SG ON M.GSTIN=SG.GSTIN 
                                                 WHERE Addtaxpayer='Y') SG ON GS.GSTIN=SG.SGSTIN2 AND GS.FY=SG.FY AND GS.MONTH=SG.MONTH and GS.GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                 inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                 inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                 inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                 inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                 left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1
                                                 inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')
                                                            AND GS.FY='{2}' AND GS.MONTH='{3}' AND GS.STATE=1 AND GS.ALERT =1) G ON G.TGSTR2AVSGENERATIONKEY=D.TGSTR2AVSGENERATIONKEY 
                                                 SET STATE=2,ALERT=2 WHERE E_FY IS NOT NULL AND E_MONTH IS NOT NULL AND E_FY!=D.FY AND E_MONTH!=D.MONTH;", AsseseeId, Premiseid, Fyear, Monthid));
                    // Identical to Update4 in the IsISD == 0 branch: ACTION 5 rows at state 1 with
                    // DOCTYPE other than 1 move to state 3 with ACTION2=1.
                    lstQuery.Add("Update4"
                                   , String.Format(@" UPDATE t_gstr2avskey SET state=3,ACTION2=1 WHERE ACTION IN(5) AND GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei
                                                        inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID
                                                        inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID
                                                        inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID
                                                        inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID
                                                        left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1
                                                        inner join State s on i.StateID=s.STATE_ID where b.AssesseeId='{0}' and p.PremisesId='{1}')and FY='{2}' and Month='{3}'
                                                        and state=1  AND DOCTYPE !=1 ;", AsseseeId, Premiseid, Fyear, Monthid));
                    // Marks ACTION 5 rows with DOCTYPE 9 as state 3 with ActionName 'W3pr' when
                    // their DOCNO is the invoice number of an undeleted T_GSTR3B_DEBITNOTE row
                    // flagged with ISINCLUDEDINPROVISOINALLEDGER. IFNULL(...,0)=1 means a NULL
                    // flag counts as not included. That party GSTIN must also belong to the nested
                    // set, which requires a matching undeleted debit note item of custom document
                    // type 632702 or 632701 for this assessee, FY and month. FY and Month appear
                    // only inside that innermost item check, not on the outer t_gstr2avskey rows.
                    lstQuery.Add("Update10"
                                 , String.Format(" UPDATE t_gstr2avskey SET state=3,ActionName='W3pr' "
                                                + " WHERE GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID "
                                                + " inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID"
                                                + " left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1 inner join State s on i.StateID=s.STATE_ID "
                                                + " where b.AssesseeId='{0}' and p.PremisesId='{1}') and ACTION IN(5) and DOCTYPE=9 "
                                                + " AND DOCNO IN(SELECT INVOICENO FROM T_GSTR3B_DEBITNOTE WHERE ISDELETED=0 AND IFNULL(ISINCLUDEDINPROVISOINALLEDGER,0)=1 AND PARTYGSTININVOICENO IN(SELECT DISTINCT T.GSTIN FROM T_GSTR3B_DEBITNOTE T "
                                                + " INNER JOIN t_gstr2avskey S ON S.GSTIN=T.PARTYGSTININVOICENO JOIN p_assesseebasicinfo P ON P.GSTIN=T.GSTIN WHERE S.ACTION IN(5)  and S.DOCTYPE='9' "
                                                + " AND T.ISDELETED=0 AND EXISTS (SELECT 'X' FROM T_GSTR3B_DEBITNOTEitem DN WHERE DN.ISDELETED=0 AND DN.FY=T.FY AND DN.INVOICENO=T.INVOICENO"
                                                 + " AND DN.INVOICEDATE=T.INVOICEDATE AND DN.PARTYGSTINNO=PARTYGSTININVOICENO AND IFNULL(ISINCLUDEDINPROVISOINALLEDGER,0)=1 "
                                                + " AND CUSTOMDOCUMENTTYPE IN(632702, 632701) AND DN.AssesseeId='{0}' AND FY='{2}' AND Month='{3}'))); ",
                                                AsseseeId, Premiseid, Fyear, Monthid));
                    // Credit-note counterpart of Update10, with the same nesting. It uses DOCTYPE
                    // 8 with T_GSTR3B_CREDITNOTE and its item table, and sets state 3, ActionName
                    // 'C3pr' and IMSACTION=1. The same two custom document types and the
                    // ISINCLUDEDINPROVISOINALLEDGER flag, with NULL treated as 0, decide which
                    // notes count.
                    lstQuery.Add("Update11"
                                , String.Format(" UPDATE t_gstr2avskey SET state=3,ActionName='C3pr',IMSACTION=1 "
                                               + " WHERE GSTIN in(select distinct s.State_GSTIN from M_ExpertInfo ei inner join M_ExpertHandling h on ei.ExpertID=h.ExpertID inner join M_AssesseeGSTHandling p on h.HandlingID=p.HandlingID "
                                               + " inner join p_assesseebasicinfo b on p.AssesseeID=b.AssesseeID inner join p_AssesseePremisesInfo pi on p.AssesseeID=pi.AssesseeID and p.PremisesID=pi.PremisesID"
                                               + " left outer join p_AssesseeAddress i on p.AssesseeID=i.AssesseeID and P.PremisesID=i.PremisesID and i.PremisesType=1 inner join State s on i.StateID=s.STATE_ID "
                                               + " where b.AssesseeId='{0}' and p.PremisesId='{1}') and ACTION IN(5) and DOCTYPE=8 "
                                               + " AND DOCNO IN(SELECT INVOICENO FROM T_GSTR3B_CREDITNOTE WHERE ISDELETED=0  AND IFNULL(ISINCLUDEDINPROVISOINALLEDGER,0)=1  AND PARTYGSTININVOICENO IN(SELECT DISTINCT T.GSTIN FROM T_GSTR3B_CREDITNOTE T "
                                               + " INNER JOIN t_gstr2avskey S ON S.GSTIN=T.PARTYGSTININVOICENO JOIN p_assesseebasicinfo P ON P.GSTIN=T.GSTIN WHERE S.ACTION IN(5) AND S.DOCTYPE=8"
                                               + " AND T.ISDELETED=0 AND EXISTS (SELECT 'X' FROM T_GSTR3B_CREDITNOTEitem DN WHERE DN.ISDELETED=0 AND DN.FY=T.FY AND DN.INVOICENO=T.INVOICENO"
                                                + " AND DN.INVOICEDATE=T.INVOICEDATE AND DN.PARTYGSTINNO=PARTYGSTININVOICENO  AND IFNULL(ISINCLUDEDINPROVISOINALLEDGER,0)=1 "
                                               + " AND CUSTOMDOCUMENTTYPE IN(632702, 632701) AND DN.AssesseeId='{0}' AND FY='{2}' AND Month='{3}'))); ",
                                               AsseseeId, Premiseid, Fyear, Monthid));
                }
                #endregion

                // The whole batch is handed over in a single call, and webexception is passed by
                // reference so the engine can report a database-side error back to the caller
                // without throwing.
                dsTemp = dbEngine.ExecuteDataSet(ds: this, lstQuery: lstQuery, webexception: ref webexception);
                // "END" is logged only when ExecuteDataSet returns without throwing.
                ErrorLogger.Logger(Log: WebtelError, Description: "END");
            }
            catch (Exception ex)
            {
                // The exception is logged here and then swallowed. The caller gets no exception,
                // and webexception is not changed in this block, so an empty returned DataSet is
                // the only sign of a failure that happened before the assignment.
                ErrorLogger.Logger(Log: WebtelError, Description: "ERROR");
                ErrorLogger.FileLog(WebtelError, ex.ToString());
            }
            #endregion

            // Either the engine's DataSet or the empty one created at the start. If the logging
            // call after execution threw, dsTemp already holds the engine result.
            return dsTemp;
        }

    }
}
