using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class Gst_Common
    {
        public static EntityPChild EntityPChild
        {
            get { return new EntityPChild(); }
        }
    }
}
