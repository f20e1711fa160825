using System.Reflection;
using GSTEntity;

namespace DRAMEVIK.StaticTools
{
    /// <summary>Puts entered entities into the row under construction.</summary>
    public static class DRAMEVIKComUtilities
    {
        public static void CloneProperties(EntityPChild row, object entity)
        {
            row.AddParent(entity);
        }

        /// <summary>Copies the values of entity's properties onto target, an entity already in a row.</summary>
        public static void CloneProperties(EntityBaseNew target, EntityBaseNew entity)
        {
            foreach (PropertyInfo property in entity.GetType().GetProperties())
                if (property.CanRead && property.CanWrite && property.GetIndexParameters().Length == 0 && property.DeclaringType.IsInstanceOfType(target))
                    property.SetValue(target, property.GetValue(entity, null), null);
        }
    }
}
