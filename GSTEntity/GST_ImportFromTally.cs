using System;

namespace GSTEntity
{
    /// <summary>The settings of one import from Tally: a GST_TallyImportSettingMas row under the name the import uses.</summary>
    [Serializable]
    public class GST_ImportFromTally : GST_TallyImportSettingMas
    {
    }
}
