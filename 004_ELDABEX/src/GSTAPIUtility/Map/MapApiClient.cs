/*
 * Fetches driving distance and duration between an origin and a destination from a distance-matrix
 * JSON service. The constructor fixes the request URL once from the local hour. GetResult runs the
 * private async request on the thread pool and blocks until it finishes. That request uses a fresh
 * HttpClient, swaps in a configured base address and hands the response to the overridable
 * BuildResponse, which turns it into a MapObject.
 */
using Newtonsoft.Json;
using System;
using System.Net.Http;
using System.Threading.Tasks;

namespace GSTAPIUtility.Map
{
  public class MapApiClient
  {
    private const string DefaultUrl = "https://maps.googleapis.com/maps/api/distancematrix/json";
    private string url;
    /// <summary>
    /// Reset to 15 minutes on each request before the client is built.
    /// </summary>
    private TimeSpan tout = TimeSpan.FromMinutes(15.0);

    /// <summary>
    /// Hours 12 to 16 leave out departure_time. Hours 1 to 5 and 17 to 23 add departure_time=now
    /// and a French language parameter. Any other hour, such as 0 or 9, reaches the last line,
    /// which keeps departure_time but drops the language.
    /// </summary>
    public MapApiClient(string origin, string destination)
    {
      DateTime now = DateTime.Now;
      if (now.Hour >= 12)
      {
        now = DateTime.Now;
        if (now.Hour <= 16)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&language=fr-FR", origin, destination);
          return;
        }
      }
      now = DateTime.Now;
      if (now.Hour >= 17)
      {
        now = DateTime.Now;
        if (now.Hour <= 19)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now&language=fr-FR", origin, destination);
          return;
        }
      }
      now = DateTime.Now;
      if (now.Hour >= 20)
      {
        now = DateTime.Now;
        if (now.Hour <= 22)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now&language=fr-FR", origin, destination);
          return;
        }
      }
      now = DateTime.Now;
      if (now.Hour >= 23)
      {
        now = DateTime.Now;
        if (now.Hour <= 24)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now&language=fr-FR", origin, destination);
          return;
        }
      }
      now = DateTime.Now;
      if (now.Hour >= 1)
      {
        now = DateTime.Now;
        if (now.Hour <= 2)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now&language=fr-FR", origin, destination);
          return;
        }
      }
      now = DateTime.Now;
      if (now.Hour >= 3)
      {
        now = DateTime.Now;
        if (now.Hour <= 5)
        {
          this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now&language=fr-FR", origin, destination);
          return;
        }
      }
      this.url = string.Format("https://maps.googleapis.com/maps/api/distancematrix/json?origins={0}&destinations={1}&mode=driving&departure_time=now", origin, destination);
    }

    private HttpClient getHttpClient()
    {
      HttpClient httpClient = new HttpClient();
      httpClient.Timeout = this.tout;
      httpClient.DefaultRequestHeaders.Accept.Clear();
      httpClient.DefaultRequestHeaders.Accept.Add(new System.Net.Http.Headers.MediaTypeWithQualityHeaderValue("application/json"));
      return httpClient;
    }

    private async Task<MapObject> disatnceDurationRequestAsync()
    {
      this.tout = TimeSpan.FromMinutes(15.0);
      using (HttpClient httpClient = this.getHttpClient())
      {
        // Only the default prefix is replaced, so a 'maps_url' setting changes the host and path
        // while the query string built in the constructor stays.
        HttpResponseMessage response = await httpClient.GetAsync(this.url.Replace(DefaultUrl, ELDABEX.API.ELDABEXSettings.Get("maps_url", DefaultUrl)));
        return this.BuildResponse(response);
      }
    }

    protected virtual MapObject BuildResponse(HttpResponseMessage response)
    {
      MapObject mapObject = new MapObject();
      // A 500 response yields an empty MapObject whose properties are all null; any other status,
      // including other errors, is deserialized from the body.
      if (response.StatusCode.ToString() != "InternalServerError")
        mapObject = JsonConvert.DeserializeObject<MapObject>(response.Content.ReadAsStringAsync().Result);
      return mapObject;
    }

    public MapObject GetResult()
    {
      // Running on the thread pool keeps the awaited request off the caller's synchronization
      // context, so the blocking Wait does not depend on that context to resume it; failures
      // surface from Wait as an AggregateException.
      Task<MapObject> task = Task.Run<MapObject>((Func<Task<MapObject>>) (() => this.disatnceDurationRequestAsync()));
      task.Wait();
      return task.Result;
    }
  }
}
