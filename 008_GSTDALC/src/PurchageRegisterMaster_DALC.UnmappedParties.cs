/*
 * Builds SQL SELECT text over the GSTR2PURCH table for one assessee, premise, financial year and
 * month, and returns what objDALHelperMySQLDatabase.ExecuteDataset gives back. Most queries join
 * GSTR2PURCH to PARTYDETAILS to read the party type. Each method fills the shared lstQuery field
 * with one or more named queries and passes all of them to the helper in a single call.
 * GetUnMappedPartyWithInvoice picks its named queries from the transaction type, the IsISD flag,
 * the year and the month. GetUnMappedParty sends only the GSTIN join, and GetGSTR2InvWithChksum
 * finds purchase headers whose stored checksum disagrees with their invoice lines. All three
 * methods reset lstQuery, execute, and register the connection; on any exception they register it
 * with the other flag, publish the message and return the DataSet they created at the start.
 */
#region  Using Directive

using System;
using System.Data;

using System.Collections.Generic;

using BrasatiaException;

using GSTEntity;
using GSTUtility;

#endregion

namespace GSTDALC
{	
    #region PurchageRegisterMaster_DALC Class
	public partial class PurchageRegisterMaster_DALC : BaseDALC
	{

        #region "Function"

/// <summary>
/// Returns distinct PartyGstin/PartyType pairs for the period as a set of named queries. Which
/// queries are included depends on obj_TransactionType, IsISD, Fyear and Monthid. Purchase and
/// DebitNote always add "B" and "Pgstin", and Purchase adds more keys by year and month. Any other
/// transaction type leaves lstQuery empty and still calls ExecuteDataset. Example: Purchase, IsISD
/// 0, Fyear 2018, Monthid 9 yields B, Pgstin, RC, RCPgstin, RC1, RC1Pgstin, UP1 and IT1.
/// </summary>
public DataSet GetUnMappedPartyWithInvoice( double AsseseeId, double Premiseid  , int Fyear, int Monthid,GSTUtility.TransactionType obj_TransactionType,int IsISD, ref BrasatiaException.BrasatiaException webexception)
{
    // Remains the return value if building or executing the queries throws, so a failed call
    // returns an empty DataSet rather than null.
    DataSet objReturn = new DataSet();
    // A new dictionary is needed on each call because Dictionary.Add throws on a repeated key.
    // Keys left over from a previous call would make the first Add fail and send the call into the
    // catch. For the same reason, each key may be added only once along any path through the
    // branches below.
    lstQuery = new Dictionary<string, string>();
    try
    {  
        if(obj_TransactionType==GSTUtility.TransactionType.Purchase)
        {
                 // Only an IsISD of exactly 0 takes this path; any other value takes the branch
                 // that adds IN and INPgstin.
                 if(IsISD==0)
                 {
            // "B" joins on PARTYCODE and keeps only parties whose PARTYTYPE is 'UR'. "Pgstin"
            // joins on PARTYGSTIN with no type filter, so one party can appear in both results.
            lstQuery.Add("B" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " +AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYCODE=PARTYDETAILS.PARTYCODE AND PARTYDETAILS.PARTYTYPE = 'UR' order by GSTR2PURCH.PartyGstin;");
            lstQuery.Add("Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " +AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;"); 
            
                   // Years below 2017 get nothing beyond B and Pgstin, and neither do 2017 months
                   // 4, 5 and 6. Every month of a later year passes. Example: Fyear 2017, Monthid
                   // 5 gives only B and Pgstin; Fyear 2017, Monthid 2 passes.
                   if((Fyear >= 2017) && (Monthid < 04 || Monthid > 06 || Fyear > 2017))                   
                   {  
                               // 2017 gets no RC or RCPgstin keys; the look-back to month 03 of
                               // the previous year is only built for later years.
                               if(Fyear ==2017)
                               {
                                      
                                   // For 2017 months above 6, RC1 and RC1Pgstin select the
                                   // 'SEACOUTSIDEINDIA' dispatch mode, and UP1/IT1 use the
                                   // dispatch lists for months above 6.
                                   if(Monthid > 06)
                                   {
                                       // RC1 and RC1Pgstin carry the same filter under two keys.
                                       lstQuery.Add("RC1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear +" AND GSTR2PURCH.FinMonth = " + Monthid +" and GSTR2PURCH.ModeOfDispatch ='SEACOUTSIDEINDIA' AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("RC1Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId + " and GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear +" AND GSTR2PURCH.FinMonth = " + Monthid +" and GSTR2PURCH.ModeOfDispatch ='SEACOUTSIDEINDIA' AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("UP1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','NTSAB','NTSOP') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       // IT1's list holds every mode in UP1's list plus
                                       // 'ICDOUTSIDE' and 'NTINT', so any party returned by UP1
                                       // here is also returned by IT1.
                                       lstQuery.Add("IT1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','NTSAB','NTSOP','ICDOUTSIDE','NTSAB','NTINT') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                                    }
                                   else if(Monthid < 07)
                                   {
                                       // Reached only for 2017 months 1 to 3, because months 4 to
                                       // 6 were stopped by the guard. Here UP1 and IT1 use the
                                       // other pair of dispatch lists. Example: Fyear 2017,
                                       // Monthid 2 gives B, Pgstin, UP1 and IT1.
                                       lstQuery.Add("UP1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('AIRINDIAN','NTIND') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("IT1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','SEAINDIAN','VC','BPD') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                                   }
                               }
                               else
                               {

                                   // For years after 2017, months 7 to 12 also look back at
                                   // FinMonth 03 of Fyear-1 through RC and RCPgstin, whatever the
                                   // current month. Example: Fyear 2019, Monthid 8 queries FinYear
                                   // 2018, FinMonth 03. A Monthid of 13 or more skips this block
                                   // but still gets UP1 and IT1 below.
                                   if(Monthid > 06 && Monthid < 13)
                                   {
                                       lstQuery.Add("RC" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + (Fyear-1) + " AND GSTR2PURCH.FinMonth = 03 AND GSTR2PURCH.ModeOfDispatch  in  ('ICDIMPORT','NTIND','VC','BPD') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("RCPgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + (Fyear-1) + " AND GSTR2PURCH.FinMonth = 03 AND GSTR2PURCH.ModeOfDispatch  in  ('ICDIMPORT','NTIND','VC','BPD') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       // Monthid is already above 6 inside this block, so RC1 and
                                       // RC1Pgstin are always added together with RC and RCPgstin.
                                       if(Monthid > 06)
                                       {
                                           lstQuery.Add("RC1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" and GSTR2PURCH.ModeOfDispatch ='SEACOUTSIDEINDIA' AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                           lstQuery.Add("RC1Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId + " and GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" and GSTR2PURCH.ModeOfDispatch ='SEACOUTSIDEINDIA' AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                                       }
                                    }

                                   // Every month of a later year gets UP1 and IT1, with the
                                   // dispatch list chosen by whether Monthid is above 6. These
                                   // keys differ from the RC keys, so no Add collides.
                                   if(Monthid > 06)
                                   {
                                       lstQuery.Add("UP1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','NTSAB','NTSOP') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("IT1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','NTSAB','NTSOP','ICDOUTSIDE','NTSAB','NTINT') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                                    }
                                   else if(Monthid < 07 )
                                   {
                                       lstQuery.Add("UP1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('AIRINDIAN','NTIND') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                                       lstQuery.Add("IT1" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','SEAINDIAN','VC','BPD') AND GSTR2PURCH.FinYear = " + Fyear.ToString() + " AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                                    }
                                   
                               }
                                  
                   }
        }
                 else
                 {

                     // The ISD path starts with the same B and Pgstin queries as the non-ISD path.
                     lstQuery.Add("B" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " +AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYCODE=PARTYDETAILS.PARTYCODE AND PARTYDETAILS.PARTYTYPE = 'UR' order by GSTR2PURCH.PartyGstin;");
                     lstQuery.Add("Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " +AsseseeId + " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;"); 

                     // IN and INPgstin are added for 2017 months 7 to 12 and for every month of
                     // later years. For Fyear above 2017, both inner branches add the same
                     // dispatch list. 2017 months 1 to 6 and earlier years get only B and Pgstin.
                     if(Fyear == 2017 && Monthid > 06 && Monthid < 13)
                     {
                         lstQuery.Add("IN" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                         lstQuery.Add("INPgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                     }
                     else if(Fyear > 2017)
                     {
                         if(Monthid > 06)
                         {
                             lstQuery.Add("IN" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                             lstQuery.Add("INPgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                         }
                         else if(Monthid < 07)
                         {
                             lstQuery.Add("IN" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");

                             lstQuery.Add("INPgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid + " AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.ModeOfDispatch  in ('CFS','ICDIMPORT','NTSAB','NTINT','NTIND','VC','BPD','QC') AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                         }
                     }
                    
                 }
        }
       else if(obj_TransactionType==GSTUtility.TransactionType.DebitNote)
                   {
           // Debit notes get only B and Pgstin, whatever the value of IsISD, and no dispatch-mode
           // keys.
           if(IsISD==0)
                 {
                lstQuery.Add("B" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType  from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYCODE=PARTYDETAILS.PARTYCODE AND PARTYDETAILS.PARTYTYPE = 'UR' order by GSTR2PURCH.PartyGstin;");
                lstQuery.Add("Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType  from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                     
                   }
                 else
                   {
                 
                lstQuery.Add("B" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType  from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYCODE=PARTYDETAILS.PARTYCODE AND PARTYDETAILS.PARTYTYPE = 'UR' order by GSTR2PURCH.PartyGstin;");
                lstQuery.Add("Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType  from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " and GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
                    
                   }
                
         }
        
         // Every collected named query goes to the helper in one call. For a transaction type
         // other than Purchase or DebitNote, the empty dictionary is passed as it is.
         objReturn = objDALHelperMySQLDatabase.ExecuteDataset(this, lstQuery, ref webexception);
        // The success path registers the connection with csDoNotReleaseConn, while the catch uses
        // csRel.
        RegisterConnection(BrasatiaError,csDoNotReleaseConn);
    }
    catch (Exception e)
    {
        // Lands here when Add, the helper or RegisterConnection throws. Only e.Message is
        // published. objReturn keeps its initial empty DataSet if the throw came before
        // ExecuteDataset returned.
        RegisterConnection(BrasatiaError,csRel);
        ExceptionManager.Publish(BrasatiaError, e.Message);
    }
    return objReturn;
}




/// <summary>
/// Runs the same query as the "Pgstin" key of GetUnMappedPartyWithInvoice: distinct
/// PartyGstin/PartyType pairs for the period matched to PARTYDETAILS on PARTYGSTIN. It adds none of
/// the 'UR' or dispatch-mode keys.
/// </summary>
public DataSet GetUnMappedParty( double AsseseeId, double Premiseid  , int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
{
    DataSet objReturn = new DataSet();
    lstQuery = new Dictionary<string, string>();

    try
    {
        // The inner join drops GSTR2PURCH rows whose PARTYGSTIN has no matching PARTYDETAILS row.
        lstQuery.Add("Pgstin" , "SELECT  distinct GSTR2PURCH.PartyGstin,PARTYDETAILS.PartyType from GSTR2PURCH, PARTYDETAILS WHERE GSTR2PURCH.AssesseeId = " + AsseseeId+ " AND GSTR2PURCH.premiseid = " + Premiseid +" AND GSTR2PURCH.FinYear = " + Fyear + " AND GSTR2PURCH.FinMonth = " + Monthid +" AND GSTR2PURCH.PARTYGSTIN=PARTYDETAILS.PARTYGSTIN order by GSTR2PURCH.PartyGstin;");
        
        objReturn = objDALHelperMySQLDatabase.ExecuteDataset(this, lstQuery, ref webexception);
        RegisterConnection(BrasatiaError,csDoNotReleaseConn);
    }
    catch (Exception e)
    {
        RegisterConnection(BrasatiaError,csRel);
        ExceptionManager.Publish(BrasatiaError, e.Message);
    }
    return objReturn;
}



/// <summary>
/// Finds purchase headers in the period whose stored CHECKSUM differs from one computed over their
/// GSTR2PURCHINV lines. Returns distinct PARTYGSTIN and PARTYCODE pairs under the key "B"; no
/// PARTYDETAILS join is made.
/// </summary>
public DataSet GetGSTR2InvWithChksum( double AsseseeId, double Premiseid  , int Fyear, int Monthid,ref BrasatiaException.BrasatiaException webexception)
{
    DataSet objReturn = new DataSet();
    lstQuery = new Dictionary<string, string>();

    try
    {
       // The subquery is correlated on UNIQUESERIAL and has no GROUP BY, so its aggregates cover
       // all invoice lines of one header. count(PRODCODE) skips lines whose PRODCODE is NULL.
       // Example: a header with 3 lines whose taxableamt sums to 1500 is returned when CHECKSUM(3,
       // 1500) is not equal to its CHECKSUM column.
       lstQuery.Add("B" , "select distinct GSTR2PURCH.PARTYGSTIN, GSTR2PURCH.PARTYCODE FROM GSTR2PURCH WHERE GSTR2PURCH.ASSESSEEID = " + AsseseeId +" and GSTR2PURCH.PREMISEID = " + Premiseid + " and GSTR2PURCH.FinYear = " + Fyear +" and GSTR2PURCH.FinMonth = " + Monthid +" AND  GSTR2PURCH.UNIQUESERIAL in (select  GSTR2PURCHINV.UNIQUESERIAL from GSTR2PURCHINV where GSTR2PURCHINV.UNIQUESERIAL = GSTR2PURCH.UNIQUESERIAL HAVING CHECKSUM(count(GSTR2PURCHINV.PRODCODE),sum(GSTR2PURCHINV.taxableamt)) <> GSTR2PURCH.CHECKSUM);"); 
        
        objReturn = objDALHelperMySQLDatabase.ExecuteDataset(this, lstQuery, ref webexception);
        RegisterConnection(BrasatiaError,csDoNotReleaseConn);
    }
    catch (Exception e)
    {
        // The failure handling matches the other two methods: release flag, published message, and
        // the empty DataSet from the start is returned.
        RegisterConnection(BrasatiaError,csRel);
        ExceptionManager.Publish(BrasatiaError, e.Message);
    }
    return objReturn;
}

        #endregion 	

    }

	#endregion
}
