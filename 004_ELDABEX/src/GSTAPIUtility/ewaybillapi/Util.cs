/*
 * Static helpers that look up an error description in a DataSet table and convert between DateTime
 * and whole seconds from the Unix epoch.
 */
using System;
using System.Data;

namespace GSTAPIUtility.ewaybillapi
{
  public partial class Util
  {
    public static string GetErrorDescription(string errorCode, string funType)
    {
      DataSet dataSet = Util.GetErrorCodes();
      // Makes the errorcode and funType comparisons in the filter case-sensitive.
      dataSet.CaseSensitive = true;
      string empty = string.Empty;
      DataTable table = dataSet.Tables["items"];
      string format = "errorcode = '{0}' and funType = '{1}'";
      object[] objArray = new object[2];
      string str = Util.EscapeFilterValue(errorCode);
      objArray[0] = str;
      string type = Util.EscapeFilterValue(funType);
      objArray[1] = type;
      string filterExpression = string.Format((IFormatProvider) null, format, objArray);
      DataRow[] dataRowArray = table.Select(filterExpression);
      // The first matching row wins and its second column is returned; when nothing matches, the
      // result is an empty string.
      if (dataRowArray.Length != 0)
        empty = dataRowArray[0].ItemArray[1].ToString();
      return empty;
    }

    private static string EscapeFilterValue(string value)
    {
      if (value == null)
        return null;
      // Doubling each quote keeps the value inside the filter's quoted literal, so a'b becomes
      // a''b.
      return value.Replace("'", "''");
    }

    public static long DateTimeToNumber(DateTime endDate)
    {
      double totalSeconds = endDate.Subtract(new DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds;
      // Rounds half away from zero, so 1.5 seconds after the epoch gives 2; dates before the epoch
      // give negative numbers.
      return (long) Math.Round(totalSeconds, MidpointRounding.AwayFromZero);
    }

    public static DateTime NumberToDateTime(long TotSecond)
    {
      DateTime dateTime = new DateTime(1970, 1, 1, 0, 0, 0, 0);
      return dateTime.AddSeconds(TotSecond);
    }
  }
}
