/*
 * Generic call result carrying the HTTP status code, a typed Data payload, message and status,
 * error code and description strings, and request headers mapped to value lists.
 */
namespace GSTAPIUtility.ewaybillapi
{
  public partial class ApiResult<T>
  {
    public int HttpStatusCode { get; set; }

    public T Data { get; set; }

    public string Message { get; set; }

    public string Status { get; set; }

    public string errorCodes { get; set; }

    public string errorDesc { get; set; }

    public System.Collections.Generic.Dictionary<string, System.Collections.Generic.IEnumerable<string>> ReqHeader { get; set; }
  }
}
