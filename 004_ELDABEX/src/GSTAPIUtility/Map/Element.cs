/*
 * One origin-destination cell of the map response, with its distance, its duration and a status
 * string; the lowercase property names let JSON deserialization fill them by key.
 */
namespace GSTAPIUtility.Map
{
  public class Element
  {
    private Distance dtnce;
    private Duration drtn;
    private string sts;

    public Distance distance
    {
      get
      {
        return this.dtnce;
      }
      set
      {
        this.dtnce = value;
      }
    }

    public Duration duration
    {
      get
      {
        return this.drtn;
      }
      set
      {
        this.drtn = value;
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
