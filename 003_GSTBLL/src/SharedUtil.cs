using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction (as its record, or into its child records), and reads the development-mode setting.</summary>
    public static class SharedUtil
    {
        public static void CloneFromTo(EntityPChild row, object entity) { DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(row, entity); }
        public static void CloneFromTo(List<object> children, object entity) { children.Add(entity); }

        /// <summary>True when the given setting reads true (the development mode of the sale-register insert).</summary>
        public static bool IsTestFY(string setting)
        {
            bool on;
            return bool.TryParse(setting, out on) && on;
        }
    }
}
