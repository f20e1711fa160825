/*
 * Holds certificate text part b2 as four section objects, a list of qualifications and a
 * signature. It follows part b1 but has no fifth section and uses its own section types, and its
 * section1 has five lines instead of four.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_CertTextPartb2 data.
  /// </summary>
  public class GenCert_CertTextPartb2
    {
    private GenCert_Section1_Partb2 _section1;
    private GenCert_Section2_Partb2 _section2;
    private GenCert_Section3_Partb2 _section3;
    private GenCert_Section4_Partb2 _section4;
    private List<GenCert_Qualification_Partb2> _qualifications;
    /// <summary>
    /// Signature reuses the part b1 signature type, so both parts carry the same signature fields.
    /// </summary>
    private GenCert_Signature_Partb1 _signature;
    
    public GenCert_Section1_Partb2 section1
    {
        get { return _section1; }
        set { _section1 = value; }
    }
    public GenCert_Section2_Partb2 section2
    {
        get { return _section2; }
        set { _section2 = value; }
    }
    public GenCert_Section3_Partb2 section3
    {
        get { return _section3; }
        set { _section3 = value; }
    }
    public GenCert_Section4_Partb2 section4
    {
        get { return _section4; }
        set { _section4 = value; }
    }
    public List<GenCert_Qualification_Partb2> qualifications
    {
        get { return _qualifications; }
        set { _qualifications = value; }
    }
    public GenCert_Signature_Partb1 signature
    {
        get { return _signature; }
        set { _signature = value; }
    }
  }
}
