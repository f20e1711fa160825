using System;

namespace GSTEntity
{
    /// <summary>A company found in the account package (name as listed there).</summary>
    [Serializable]
    public class GST_TallyCompList
    {
        public string Compname { get; set; }
    }
}
