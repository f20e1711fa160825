using GSTEntity;

namespace DRAMEVIK.StaticTools
{
    /// <summary>Puts the entered entity into the row under construction as its parent record.</summary>
    public static class DRAMEVIKComUtilities
    {
        public static void CloneProperties(EntityPChild row, object entity)
        {
            row.AddParent(entity);
        }
    }
}
