using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record, and queues finished rows.</summary>
    public static class clsBLL
    {
        public static void AddInParent(EntityPChild row, object entity) { row.AddParent(entity); }
        public static void AddInPRFStack<T>(System.Collections.Generic.List<T> rows, T row) { rows.Add(row); }
    }
}
