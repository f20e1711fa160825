/*
 * Plain holder pairing a source string with a destination string; the setters accept any value,
 * including null, without checks.
 */
namespace GSTAPIUtility.Map
{
  public class SourceDestination
  {
    private string source;
    private string destination;

    public string Source
    {
      get
      {
        return this.source;
      }
      set
      {
        this.source = value;
      }
    }

    public string Destination
    {
      get
      {
        return this.destination;
      }
      set
      {
        this.destination = value;
      }
    }
  }
}
