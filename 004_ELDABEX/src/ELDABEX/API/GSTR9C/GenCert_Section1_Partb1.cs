/*
 * First section of part b1 text, held as four separate strings, line0 to line3, rather than a
 * list, so adding a line means adding a property.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section1_Partb1 data.
  /// </summary>
  public class GenCert_Section1_Partb1
    {
    private string _line0;
    private string _line1;
    private string _line2;
    private string _line3;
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
    public string line2
    {
        get { return _line2; }
        set { _line2 = value; }
    }
    public string line3
    {
        get { return _line3; }
        set { _line3 = value; }
    }
  }
}
