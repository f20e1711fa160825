using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_EmailMessage : EntityBaseNew
    {
    }
}
