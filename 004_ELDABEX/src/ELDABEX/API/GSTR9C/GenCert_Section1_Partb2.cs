/*
 * First section of part b2 text, with five strings, line0 to line4, one more than part b1 section
 * 1. Each is plain storage with no checks, and unset lines read as null.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section1_Partb2 data.
  /// </summary>
  public class GenCert_Section1_Partb2
    {
    private string _line0;
    private string _line1;
    private string _line2;
    private string _line3;
    private string _line4;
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
    public string line4
    {
        get { return _line4; }
        set { _line4 = value; }
    }
  }
}
