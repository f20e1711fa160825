using System;

namespace GSTEntity
{
    /// <summary>The settings of one import from Tally.</summary>
    [Serializable]
    public class GST_ImportFromTally : EntityBaseNew
    {
    }
}
