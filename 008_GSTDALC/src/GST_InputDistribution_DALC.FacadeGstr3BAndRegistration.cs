/*
 * Maps the GSTR-3B and registration calls onto GST_InputDistribution_DALC's own methods on the
 * same instance, passing every argument through in its original order. Each method first replaces
 * a null error object with a new BrasatiaException. The read methods write the local back, so the
 * caller receives that object, while the insert keeps it local.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_InputDistribution_DALC, joined to its own methods.</summary>
    public partial class GST_InputDistribution_DALC
    {
        /// <summary>
        /// The local is typed as the base WebtelException to match InsertNew, so nothing can be
        /// written back. A fresh object made for a null webexception is never seen by the caller.
        /// </summary>
        public bool GST_InputDistribution_DALC_InsertDistribution(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        /// <summary>
        /// Example: a null webexception becomes a new BrasatiaException, goes to
        /// GetDistributionList by ref and is written back, so the caller ends with a non-null
        /// object. FormOpenType comes after the ref parameter and is passed in that same position.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDistributionList(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDistributionList(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref e, FormOpenType);
            webexception = e;
            return result;
        }

        /// <summary>
        /// This has the same shape and arguments as the distribution list call, but it is routed to
        /// GetDistributionListPending.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDistributionListPending(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception, int FormOpenType)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDistributionListPending(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref e, FormOpenType);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Here the ids are long and DocType is a string, matching GetDrCrList's parameters.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDrCrList(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsEligible, string DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDrCrList(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The summary read takes no document type, only the period, the premise and IsEligible.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetDistributionSummary(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDistributionSummary(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_InputDistribution_DALC_GetDataForISDAdjustment(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsEligible, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetDataForISDAdjustment(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Here DocType is an int, unlike the string DocType taken by the debit and credit list.
        /// </summary>
        public DataSet GST_InputDistribution_DALC_GetInvoiceSummary(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetInvoiceSummary(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref e);
            webexception = e;
            return result;
        }
    }
}
