/*
 * Reads the HSN-wise ITC rows of GST_HSNITCMaster for one assessee, premise, financial year and
 * month. Gethsnitclist puts both a where clause and a full select into a dictionary from
 * GetSetDictionary and passes it, with this DALC, to ObjBaseModule.GetData. Exceptions are logged,
 * and the DataSet created before the call is returned unchanged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BrasatiaException;
using System.Data;
using GSTEntity;
using GSTUtility;
namespace GSTDALC
{
    /// <summary>
    /// Manage Access on Data for Class GST_HSNITCMaster_DALC
    /// </summary>
   public partial class GST_HSNITCMaster_DALC : BaseDALC
    {
        /// <summary>
        /// This is variable is dictionary and its purpose is to store the Field names and values of the columns of the table GST_HSNITCMaster
        /// </summary>
        Dictionary<string, string> ObjDictHSNITCMaster;
        #region Class Constructor
        /// <summary>
        /// Constructor to initilize the base class object to access base methods and properties.
        /// </summary>
        public GST_HSNITCMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        #endregion
        /// <summary>
        /// The four numeric arguments are concatenated as decimal text; for example, AssesseeId 12
        /// and MonthId 3 give "assesseeid = 12 and premiseid = ... and monthid =3".
        /// </summary>
        public DataSet Gethsnitclist(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet GST_HSNITCMaster = new DataSet();
            // The dictionary field is reassigned on each call because both keys are added with
            // Add, which throws if a key is already present.
            ObjDictHSNITCMaster = GetSetDictionary();
            try
            {
                ObjDictHSNITCMaster.Add("chrWhereCondition", "assesseeid = " + AssesseeId +
                                            " and premiseid = " + PremiseId +
                                            " and fyear =" + Fyear +
                                            " and monthid =" + MonthId);
                // This statement uses the same four filters as the where clause, but on the H
                // alias, and adds an explicit column list; a column removed from the table would
                // make this whole select fail rather than just drop that column.
                ObjDictHSNITCMaster.Add("strSqlOrStoreProcedure", "select H.furJuristictionRate,H.FurLadderOne,H.FurLadderTwo,H.FurLadderThree,H.intFurPerMonth,H.decTranAmount,H.decJuridiction,H.decLadderOne,H.decLadderTwo,H.decLadderThree,H.PerMonthTotal, H.prmId, H.lnkAssesseeId,	H.lnkPremiseId,H.intFyear, H.lnkTranMonthId,	H.varAddition,H.varADJForInputRecoveredOutsideStatus,H.varADJForInputReversedForStock,H.varADJForInputReturned,H.varADJForInputReceivedDemd,H.varADJForISDInward,H.varADJForInputRecoverFromUTCTD,H.varADJForCapitalRecoverFromUTCTD,H.decADJForCapitalReversedForStock,H.decADJForCapitalRecoveredOutsideStatus,H.decADJForCapitalReturned,H.decADJForCapitalReceivedDemd,H.decADJForISDCapital,H.intADJParidOnOutward,H.varHSNCode,H.decTranQuantity,H.bitIsDeleted,H.dtEffectiveDate,H.strOthers,H.lnkRevisionNo,H.strViewMode,H.intStatusId,H.lnkUserDetailsId,INPUTRECOVEREDOUTSIDESTATUS3B,INPUTRECOVEREDFROMUTCTD3B ,CAPITALRECOVEREDOUTSIDESTATUS3B ,CAPITALRECOVEREDFROMUTCTD3B , INPUTREVFROMSTOCK3B,CAPITALREVFROMSTOCK3B ,INPUTREVERSEDFORNONAVAILMENT3d,INPUTREVERSEDFORNONAVAILMENT3L ,CAPITALREVERSEDFORNONAVAILMENT3d  ,CAPITALREVERSEDFORNONAVAILMENT3L3L3d, INPUTRETURNED3B,INPUTRELIVABLETDSRECEIVEDSO,CAPITALRETURNED3B,CAPITALRELIVABLETDSRECEIVEDSO,INPUTRECEIVEDDEMD,INPUTRELDEMDRECEIVEDSO,CAPITALRECEIVEDDEMD ,CAPITALRELDEMDRECEIVEDSO ,INPUTISD , INPUTRELISDRECEIVEDSO,INPUTISDMOVEMENT3L3b,INPUTISDMOVEMENT3L3d, CAPITALISD,CAPITALRELISDRECEIVEDSO,CAPITALISDMOVEMENT3L3b,CAPITALISDMOVEMENT3L3d from GST_HSNITCMaster H where H.assesseeid = " + AssesseeId + " and H.premiseid = " + PremiseId + " and H.fyear =" + Fyear + " and H.monthid =" + MonthId);
                GST_HSNITCMaster = this.ObjBaseModule.GetData(this, ObjDictHSNITCMaster, ref webexception);
                ObjLogger.LogTraceInfo(BrasatiaError, "Info3, Executed Successfully");
            }
            catch (Exception ex)
            {
                ObjLogger.LogTraceInfo(BrasatiaError, "Err3");
                ObjLogger.LogBaseError(BrasatiaError, SUtils.GetErrorInfo(ex));
            }
            return GST_HSNITCMaster;
        }



    }
}
