using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record.</summary>
    public static class entity
    {
        public static void ConvertToEntity(EntityPChild row, object data)
        {
            row.AddParent(data);
        }
    }
}
