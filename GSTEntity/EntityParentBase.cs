using System;

namespace GSTEntity
{
    /// <summary>The parent side of a holder (EntityPChild.GetParent()): children added here go to the holder's child list.</summary>
    [Serializable]
    public class EntityParentBase
    {
        private readonly EntityPChild holder;

        public EntityParentBase(EntityPChild holder)
        {
            this.holder = holder;
        }

        /// <summary>The parent entity of the holder.</summary>
        public object Entity
        {
            get { return holder.EntParent; }
        }

        public void AddChild(object child)
        {
            holder.ChildEntityList.Add(child);
        }
    }
}
