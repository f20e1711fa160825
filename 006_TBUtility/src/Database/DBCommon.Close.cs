namespace TBUtility.Database
{
    public partial class DBCommon
    {
        /// <summary>Ends the use of this object (each call opens and closes its own connection, so there is nothing else to close).</summary>
        public void Close()
        {
            Dispose();
        }
    }
}
