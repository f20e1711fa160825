using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record.</summary>
    public static class EntityPickUp
    {
        public static void AddParentChildListParent(EntityPChild row, object entity) { row.AddParent(entity); }
    }
}
