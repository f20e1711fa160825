/*
 * Reads the settled 2B notes for a month, adapting the caller's WebtelException holder to the
 * BrasatiaException the data layer takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2B_SettledNotes, the query the facade reaches under this name.</summary>
    public static class Settled2BNoteQuery
    {
        public static DataSet Get2B_SettledNotes(PurchageRegisterMaster2B_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception)
        {
            // A BrasatiaException passed in is reused; null or a plain WebtelException gets a
            // fresh holder.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.Get2B_SettledNotes(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref error);
            // The caller's reference is swapped for the holder the data layer used.
            webexception = error;
            return result;
        }
    }
}
