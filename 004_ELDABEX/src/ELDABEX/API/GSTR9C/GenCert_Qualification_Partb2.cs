/*
 * Has the same shape as the part b1 qualification, a qual_type and a value, but is a separate type
 * listed by GenCert_CertTextPartb2.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Qualification_Partb2 data.
  /// </summary>
  public class GenCert_Qualification_Partb2
    {
    private string _qual_type;
    private string _value;

    public string qual_type
    {
        get { return _qual_type; }
        set { _qual_type = value; }
    }
    public string value
    {
        get { return _value; }
        set { _value = value; }
    }
  }
}
