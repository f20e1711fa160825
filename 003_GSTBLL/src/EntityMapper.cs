using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record (AppendToXml: the parent first, then children).</summary>
    public static class EntityMapper
    {
        public static void AppendToXml(EntityPChild row, object entity) { row.SetValues(entity); }
        public static void AddObjToParent(EntityPChild row, object entity) { row.AddParent(entity); }
        public static void SerializeEntity(EntityPChild row, object entity) { row.AddParent(entity); }
        public static void AddMsgNode(EntityPChild row, object entity) { row.AddParent(entity); }
    }
}
