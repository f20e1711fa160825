/*
 * Second section of part b1 text, with two strings, line0 and line1, stored without checks.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section2_Partb1 data.
  /// </summary>
  public class GenCert_Section2_Partb1
    {
    private string _line0;
    private string _line1;
    public string line0
    {
        get { return _line0; }
        set { _line0 = value; }
    }
    public string line1
    {
        get { return _line1; }
        set { _line1 = value; }
    }
  }
}
