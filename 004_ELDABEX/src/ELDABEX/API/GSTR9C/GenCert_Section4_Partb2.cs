namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section4_Partb2 data.
  /// </summary>
  public class GenCert_Section4_Partb2
    {
      /// <summary>
      /// Section four has a single line.
      /// </summary>
      private string _line0;
      public string line0
      {
          get { return _line0; }
          set { _line0 = value; }
      }
    }
  }
