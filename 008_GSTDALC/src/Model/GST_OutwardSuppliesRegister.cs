/*
 * Exposes outward-supply reads (original and amendment) and a bulk insert over the base class.
 * Each takes a WebtelException by reference, replaces it with a new object when it is null, and
 * writes it back after the call.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_4OutwardSupplies_DALC under, with the method names it calls, joined to that class's own methods.</summary>
    public class GST_OutwardSuppliesRegister : GSTDALC.GST_4OutwardSupplies_DALC
    {
        public GST_OutwardSuppliesRegister(GSTDALC.GSTApplicatationClass app) : base(app) { }

        /// <summary>
        /// Assessee and premise arrive as double, the financial year as int and the month as short;
        /// all are forwarded unchanged.
        /// </summary>
        public DataSet GetDataOutwardSupplies(double Assesseeid, double PremiseId, int Fyear, short MonthId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetDataOutwardSupplies(Assesseeid, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Takes the same argument types as GetDataOutwardSupplies and handles the error object the
        /// same way.
        /// </summary>
        public DataSet GetDataOutwardSuppliesAmendment(double Assesseeid, double PremiseId, int Fyear, short MonthId, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            DataSet result = GetDataOutwardSuppliesAmendment(Assesseeid, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// InsertNew's bool is returned as is.
        /// </summary>
        public bool Insert(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new WebtelException.WebtelException();
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }
    }
}
