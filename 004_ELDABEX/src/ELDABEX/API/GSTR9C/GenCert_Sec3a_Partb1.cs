namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Sec3a_Partb1 data.
  /// </summary>
  public class GenCert_Sec3a_Partb1
    {
    /// <summary>
    /// Sub-section 3a holds a single line.
    /// </summary>
    private string _line0;
    public string line0
        {
        get { return _line0; }
        set { _line0 = value; }
        }
    }
}
