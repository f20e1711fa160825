/*
 * Reads an assessee's and premise's Tally import settings through GST_TallyImportSettingMas_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The Tally import master data of GetRemotClassObject.CreditsAndTally.cs, joined to GST_TallyImportSettingMas_DALC.GetImprotFromTallyData.</summary>
    internal sealed partial class LookupDataAccess
    {
        public DataSet GetMasterData(double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            // The Tally DALC takes only a BrasatiaException; an existing one is reused, anything
            // else is replaced.
            BrasatiaException.BrasatiaException b = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // Each call builds its own application object on this instance's mdl_dbname, so the
            // Tally DALC reads the same database.
            DataSet result = new GST_TallyImportSettingMas_DALC(new GSTApplicatationClass { DBOrganisation = mdl_dbname }).GetImprotFromTallyData(AssesseeId, PremiseId, ref b);
            webexception = b;
            return result;
        }
    }
}
