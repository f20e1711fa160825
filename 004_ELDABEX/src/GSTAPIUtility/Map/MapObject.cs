/*
 * Receives the deserialized map service response: the address lists the service returns for
 * origins and destinations, an overall status string, and the rows of Element cells. All four stay
 * null when BuildResponse skips deserialization on a 500 status.
 */
using System.Collections.Generic;

namespace GSTAPIUtility.Map
{
  public class MapObject
  {
    private List<string> destaddr;
    private List<string> origaddr;
    private List<Row> r;
    private string sts;

    public List<string> destination_addresses
    {
      get
      {
        return this.destaddr;
      }
      set
      {
        this.destaddr = value;
      }
    }

    public List<string> origin_addresses
    {
      get
      {
        return this.origaddr;
      }
      set
      {
        this.origaddr = value;
      }
    }

    public List<Row> rows
    {
      get
      {
        return this.r;
      }
      set
      {
        this.r = value;
      }
    }

    public string status
    {
      get
      {
        return this.sts;
      }
      set
      {
        this.sts = value;
      }
    }
  }
}
