/*
 * Bundles a certificate, the audited_sign string, the AuditedData tree and a report-level list of
 * Error, and GSTR9CErr holds it as error_report. Nothing is created up front, so errors and the
 * other members stay null until assigned.
 */
using System.Collections.Generic;
 
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -ErrorReport data.
  /// </summary>
  public class ErrorReport
  {
    private Certificate _certificate;
    private string _audited_sign;
    private AuditedData _audited_data;
    private List<Error> _errors;

    public Certificate certificate
    {
        get { return _certificate; }
        set { _certificate = value; }
    }
    public string audited_sign
    {
        get { return _audited_sign; }
        set { _audited_sign = value; }
    }
    public AuditedData audited_data
    {
        get { return _audited_data; }
        set { _audited_data = value; }
    }
    public List<Error> errors
    {
        get { return _errors; }
        set { _errors = value; }
    }
  }
}
