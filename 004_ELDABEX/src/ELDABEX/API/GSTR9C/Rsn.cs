/*
 * One reason entry with a number and a desc; number is held as a string and never parsed.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -Rsn data.
  /// </summary>
  public class Rsn
    {
    private string _number;
    private string _desc;
    public string number
    {
        get { return _number; }
        set { _number = value; }
    }
    public string desc
    {
        get { return _desc; }
        set { _desc = value; }
    }
   }
}
