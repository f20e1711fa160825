/*
 * Table 13 holds the same pair as the other reason tables, a list of Rsn and a list of Error, with
 * no checks on either.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -Table13 data.
  /// </summary>
  public class Table13
    {
    private List<Rsn> _rsn;
    private List<Error> _errors;

    public List<Rsn> rsn
    {
        get { return _rsn; }
        set { _rsn = value; }
    }
    public List<Error> errors
    {
        get { return _errors; }
        set { _errors = value; }
    }
   }
}
