using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class EntityPChild_Factory
    {
        public static EntityPChild CreateEntityPChild() { return new EntityPChild(); }
    }
}
