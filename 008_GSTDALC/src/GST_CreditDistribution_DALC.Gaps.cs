using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_CreditDistribution_DALC calls on itself that no file of this part holds; the helpers it shares with like classes stand in LoggedStepDALC.
    /// </summary>
    public partial class GST_CreditDistribution_DALC
    {
        private bool UpdateData<T>(List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Execute(this, statements, ref error);
        }

        private enum PublicConstants
        {
            ActiveLedgerMessages
        }

        private static class ApplicationConstants
        {
            /// <summary>The credit-distribution rows are kept in this program's own database, so they are always read.</summary>
            public static class PublicConstants
            {
                public const bool IsNeedBackLogDB = true;
            }
        }

        private static class GeneralUtils
        {
            /// <summary>No message table filters the ledgers here: the rows found decide.</summary>
            public static bool IsRecordExists(string name) { return true; }
        }
    }
}
