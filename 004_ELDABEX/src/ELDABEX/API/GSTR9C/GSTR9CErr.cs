 
/*
 * Sits at the top of the error response tree, with three status strings, form_typ, status_cd and
 * action, beside the ErrorReport that carries the audited data and errors. The strings are stored
 * as given, with no parsing or checks.
 */
namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GSTR9CErr data.
  /// </summary>
  public class GSTR9CErr
    {
    private string _form_typ;
    private string _status_cd;
    private string _action;
    private ErrorReport _error_report;

    public string form_typ
    {
        get { return _form_typ; }
        set { _form_typ = value; }
    }
    public string status_cd
    {
        get { return _status_cd; }
        set { _status_cd = value; }
    }
    public string action
    {
        get { return _action; }
        set { _action = value; }
    }
    public ErrorReport error_report
    {
        get { return _error_report; }
        set { _error_report = value; }
    }
  }
}
