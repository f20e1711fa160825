/*
 * Table 6 content, a list of Rsn reasons and a list of Error entries; both stay null until
 * assigned.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -Table6 data.
  /// </summary>
  public class Table6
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
