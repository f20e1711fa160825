/*
 * Third section of part b1 text, split into sec_3a with one line and sec_3b with four; both are
 * null until set.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section3_Partb1 data.
  /// </summary>
  public class GenCert_Section3_Partb1
    {
    private GenCert_Sec3a_Partb1 _sec_3a;
    private GenCert_Sec3b_Partb1 _sec_3b;
    public GenCert_Sec3a_Partb1 sec_3a
    {
        get { return _sec_3a; }
        set { _sec_3a = value; }
    }
    public GenCert_Sec3b_Partb1 sec_3b
    {
        get { return _sec_3b; }
        set { _sec_3b = value; }
    }
  }
}
