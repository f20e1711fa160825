using GSTEntity;

namespace GSTBLL
{
    /// <summary>The node a record's items are written into: the record itself, whose children they become.</summary>
    internal static class EntityPChildNode
    {
        public static EntityPChild Get_XMLNode_Item(this EntityPChild record)
        {
            return record;
        }
    }
}
