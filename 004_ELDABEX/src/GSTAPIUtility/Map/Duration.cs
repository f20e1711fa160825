/*
 * Holds one travel duration from a map element as display text plus an integer value, filled by
 * JSON deserialization.
 */
namespace GSTAPIUtility.Map
{
  public class Duration
  {
    private string txt;
    private int val;

    public string text
    {
      get
      {
        return this.txt;
      }
      set
      {
        this.txt = value;
      }
    }

    public int value
    {
      get
      {
        return this.val;
      }
      set
      {
        this.val = value;
      }
    }
  }
}
