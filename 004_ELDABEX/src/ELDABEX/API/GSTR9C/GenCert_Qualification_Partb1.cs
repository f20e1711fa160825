/*
 * One qualification entry, a qual_type string with its value string, held in a list by
 * GenCert_CertTextPartb1.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Qualification data.
  /// </summary>
  public class GenCert_Qualification_Partb1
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
