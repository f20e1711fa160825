using GSTEntity;

namespace GSTBLL
{
    /// <summary>Appends the entered entity to the row under construction as one of its child records.</summary>
    public static class ChildEntityAdder
    {
        public static void AppendTourXml(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
        public static void AddObjToChild(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
        public static void AddMsgNode(EntityPChild row, object child) { row.ChildEntityList.Add(child); }
        public static void AddObjToChild(System.Collections.Generic.List<EntityBaseNew> children, EntityBaseNew child) { children.Add(child); }
    }
}
