/*
 * Second section of part b2 text, with the same two-line shape as part b1 section 2 but as a
 * separate type.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section2_Partb2 data.
  /// </summary>
  public class GenCert_Section2_Partb2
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
