using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record.</summary>
    public static class gstMapper
    {
        public enum MappingForm
        {
            Bll
        }

        public static void Map(EntityPChild row, object entity, MappingForm form)
        {
            row.AddParent(entity);
        }
    }
}
