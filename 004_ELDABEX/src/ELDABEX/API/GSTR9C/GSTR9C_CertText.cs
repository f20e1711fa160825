/*
 * Pairs the two certificate texts, part b1 and part b2, each a separate class with its own
 * sections; both stay null until set.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -cert_text data.
  /// </summary>
  public class GSTR9C_CertText
    {
    private GenCert_CertTextPartb1 _cert_text_partb1;
    private GenCert_CertTextPartb2 _cert_text_partb2;

    public GenCert_CertTextPartb1 cert_text_partb1
    {
        get { return _cert_text_partb1; }
        set { _cert_text_partb1 = value; }
    }
    public GenCert_CertTextPartb2 cert_text_partb2
    {
        get { return _cert_text_partb2; }
        set { _cert_text_partb2 = value; }
    }
  }
}
