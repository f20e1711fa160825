/*
 * Gives callers prefixed names for GST_Returns_DALC's return checks and GSTR summary queries. Each
 * wrapper takes the caller's error object by reference and puts a new BrasatiaException in its
 * place when it is null. It then calls the unprefixed method of the same name on this instance,
 * passing that object, and writes the object back. The caller therefore always gets back a
 * non-null error object holding whatever the inner method recorded. The wrappers add no logic of
 * their own: parameters and results pass through unchanged.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>The method names GetRemotClassObject.Gstr3BAndRegistration.cs calls on GST_Returns_DALC, joined to its own methods.</summary>
    public partial class GST_Returns_DALC
    {
        /// <summary>
        /// The result comes straight from CheckIfReturnFiled for the same assessee, premise, year,
        /// month, return type and action.
        /// </summary>
        public bool GST_Returns_DALC_CheckIfReturnFiled(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ReturnAction objReturnAction, ref BrasatiaException.BrasatiaException webexception)
        {
            // Putting a new object in place of null here means the inner method always has an
            // error object to record into, whatever the caller passed.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = CheckIfReturnFiled(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref e);
            // The object is written back whether the call succeeded or not, so a caller that
            // passed null now holds the object the inner method used.
            webexception = e;
            return result;
        }

        /// <summary>
        /// Same pattern as above; the DataSet from GetReturnDetails is returned as is, with no
        /// check for null or empty tables.
        /// </summary>
        public DataSet GST_Returns_DALC_GetReturnDetails(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, ReturnAction objReturnAction, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetReturnDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, objReturnAction, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_Returns_DALC_GetGSTR1Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR1Summary(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// The quarterly variant takes a start month and an end month instead of a single MonthId
        /// and passes both to GetGSTR1SummaryQtrly unchanged.
        /// </summary>
        public DataSet GST_Returns_DALC_GetGSTR1SummaryQtrly(long AssesseeId, long PremiseId, int Fyear, int Str_MonthId, int End_MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR1SummaryQtrly(AssesseeId, PremiseId, Fyear, Str_MonthId, End_MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_Returns_DALC_GetGSTR2Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR2Summary(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_Returns_DALC_GetGSTR3Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR3Summary(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_Returns_DALC_GetGSTR4Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = GetGSTR4Summary(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// CheckInvalidData takes a return type but, unlike CheckIfReturnFiled, no return action.
        /// </summary>
        public bool GST_Returns_DALC_CheckInvalidData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = CheckInvalidData(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// MonthId is a string in this variant. The ds parameter is passed straight through by
        /// reference, so any DataSet that CheckInvalidDataNew assigns reaches the caller directly.
        /// The error object, by contrast, goes through the local copy and is written back
        /// afterwards.
        /// </summary>
        public bool GST_Returns_DALC_CheckInvalidDataNew(long AssesseeId, long PremiseId, int Fyear, string MonthId, ReturnType obj_ReturnType, ref BrasatiaException.BrasatiaException webexception, ref DataSet ds)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = CheckInvalidDataNew(AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, ref e, ref ds);
            webexception = e;
            return result;
        }
    }
}
