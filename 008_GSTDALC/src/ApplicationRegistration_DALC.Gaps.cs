using System.Collections.Generic;

namespace GSTDALC
{
    /// <summary>Members of ApplicationRegistration_DALC that the DALC classes call on it.</summary>
    public partial class ApplicationRegistration_DALC
    {
        /// <summary>Parameter markers the purchase procedures bind ($ markers, run as @ parameters).</summary>
        public const string FYEAR = "$FYear";
        public const string ASSESSEEID = "$AssesseeId";
        public const string PREMISEID = "$PremiseId";
        public const string PARTYMASTERTYPE = "$PARTYMASTERTYPE";

        /// <summary>
        /// The encoded table is not part of this source; this getter exists only so that its callers
        /// compile (the premise-name SQL text).
        /// </summary>
        public static string GETDALCPREMISENAME
        {
            get { throw new System.NotSupportedException("The premise-name SQL text is not part of this source."); }
        }

        /// <summary>The taxation mode the sale register's invoice checks take their procedure by.</summary>
        public static ERPTaxationMode ApplicationMode = ERPTaxationMode.DOMESTIC;

        /// <summary>A new, empty query collection (key = table name, value = SQL) for a DALC to fill and run.</summary>
        public static Dictionary<string, string> ReadSqlTag()
        {
            return new Dictionary<string, string>();
        }
    }
}
