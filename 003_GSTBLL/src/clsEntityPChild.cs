using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class clsEntityPChild
    {
        public static EntityPChild CreateNewInstance() { return new EntityPChild(); }
    }
}
