using System;

namespace GSTEntity
{
    /// <summary>Four entity groups handed together to one data-layer call.</summary>
    [Serializable]
    public class EntityCollection
    {
        public EntityPChild Child1 { get; set; }
        public EntityPChild Child2 { get; set; }
        public EntityPChild Child3 { get; set; }
        public EntityPChild Child4 { get; set; }
    }
}
