namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section5_Partb1 data.
  /// </summary>
  public class GenCert_Section5_Partb1
    {
      /// <summary>
      /// Section five has a single line.
      /// </summary>
      private string _line0;
      public string line0
      {
          get { return _line0; }
          set { _line0 = value; }
      }
    }
}
