namespace ELDABEX.API.GSTR9C
{
  /// <summary>
  /// Represents GSTR9C -GenCert_Section3_Partb2 data.
  /// </summary>
  public class GenCert_Section3_Partb2
    {
      /// <summary>
      /// Section three of part b2 is a single line, with no 3a or 3b split.
      /// </summary>
      private string _line0;
      public string line0
      {
          get { return _line0; }
          set { _line0 = value; }
      }
    }
}
