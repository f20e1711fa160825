namespace GSTEntity
{
    /// <summary>Codes the data layer's statement builders test entities against.</summary>
    public static class GSTConstants
    {
        /// <summary>The result a count or id lookup keeps when it found nothing.</summary>
        public const int NEGATIVERESULT = -1;

        /// <summary>What saving an entity does with its row.</summary>
        public enum ScriptType
        {
            Add = 1,
            Update = 2,
            Delete = 3
        }

        /// <summary>
        /// Column kinds beyond SqlDbType's that the builders treat apart: INetType is an IP address
        /// column, written as "0.0.0.0" when empty. Its number lies outside SqlDbType's values.
        /// </summary>
        public enum DataType
        {
            INetType = 1000
        }
    }
}
