using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class DataObjEPC
    {
        public static EntityPChild getNewEntityPChildInstance() { return new EntityPChild(); }
    }
}
