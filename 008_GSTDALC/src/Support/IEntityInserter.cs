/*
 * Contract for inserting EntityPChild lists, returning an object and reporting errors by ref.
 */
using System.Collections.Generic;
using GSTEntity;

namespace Support
{
    interface IEntityInserter
    {
        object Insert(List<EntityPChild> objEntity, ref WebtelException.WebtelException webexception);
    }
}
