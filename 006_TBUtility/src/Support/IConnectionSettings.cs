/*
 * Declares the Tally version, port and server name a connection setting exposes for reading and
 * writing.
 */
namespace Support
{
    internal interface IConnectionSettings
    {
        TBUtility.Tally.TallyVersion Version
        {
            get;
            set;
        }

        string Port
        {
            get;
            set;
        }

        string ServerName
        {
            get;
            set;
        }
    }
}
