/*
 * One response row, holding its list of Element cells as filled by JSON deserialization.
 */
using System.Collections.Generic;

namespace GSTAPIUtility.Map
{
  public class Row
  {
    private List<Element> e;

    public List<Element> elements
    {
      get
      {
        return this.e;
      }
      set
      {
        this.e = value;
      }
    }
  }
}
