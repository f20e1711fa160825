/*
 * Adds no members to EntityBaseNew, so all of its state comes from that base.
 */
using System;

namespace GSTEntity
{
    [Serializable]
    public class GST_CheckRecord : EntityBaseNew
    {
    }
}
