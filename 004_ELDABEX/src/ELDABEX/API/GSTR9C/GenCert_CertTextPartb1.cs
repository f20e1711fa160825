/*
 * Holds certificate text part b1 as five numbered section objects, a list of qualifications and a
 * signature block. Sections 1 and 2 carry plain text lines, section 3 splits into sec_3a and
 * sec_3b, and sections 4 and 5 each hold a single line.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_CertTextPartb1 data.
  /// </summary>
  public class GenCert_CertTextPartb1
    {
    private GenCert_Section1_Partb1 _section1;
    private GenCert_Section2_Partb1 _section2;
    private GenCert_Section3_Partb1 _section3;
    private GenCert_Section4_Partb1 _section4;
    private GenCert_Section5_Partb1 _section5;
    /// <summary>
    /// Because this is a list, any number of qual_type and value pairs can be given. The list is
    /// not created here, so it is null until set.
    /// </summary>
    private List<GenCert_Qualification_Partb1> _qualifications;
    private GenCert_Signature_Partb1 _signature;
    
    public GenCert_Section1_Partb1 section1
    {
        get { return _section1; }
        set { _section1 = value; }
    }
    public GenCert_Section2_Partb1 section2
    {
        get { return _section2; }
        set { _section2 = value; }
    }
    public GenCert_Section3_Partb1 section3
    {
        get { return _section3; }
        set { _section3 = value; }
    }
    public GenCert_Section4_Partb1 section4
    {
        get { return _section4; }
        set { _section4 = value; }
    }
    public GenCert_Section5_Partb1 section5
    {
        get { return _section5; }
        set { _section5 = value; }
    }
    public List<GenCert_Qualification_Partb1> qualifications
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
