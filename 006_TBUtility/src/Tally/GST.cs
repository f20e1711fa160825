namespace TBUtility.Tally
{
    internal static class GST
    {
        /// <summary>Whether a stock item is tracked by serial number.</summary>
        public enum SerialisedNonSerialised
        {
            NonSerial = 0,
            Serial = 1
        }
    }
}
