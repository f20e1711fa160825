using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_SeriesMaster_DALC calls on itself that no file of this part holds; the helpers it shares with the other master DALC classes stand in MasterQueryDALC.
    /// </summary>
    public partial class GST_SeriesMaster_DALC
    {
        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. Every text of the setting queries and messages is read from it by number.
        /// </summary>
        private static readonly HiddenStrings String_Vals = new HiddenStrings("The series-master text table");

        private const string REFERENCE = "GST_SettingMaster_DALC: ";

        private static class ArrayListFactory { public static ArrayList ReturnArrayList() { return new ArrayList(); } }

        /// <summary>Adds the statement to the list, answering its position.</summary>
        private static class StatementList { public static int Insert(ArrayList list, string statement) { return list.Add(statement); } }

        private static class STRINGS
        {
            public const string COMMA = ",";
            public const string EMPTY_STRING = "";
        }

        private static class NAV_ENUMS
        {
            public enum DATABASE_TYPE
            {
                DB_ORACLE = (int)GSTUtility.DatabaseType.Oracle,
                DB_NPGSQL = 4
            }
        }
    }
}
