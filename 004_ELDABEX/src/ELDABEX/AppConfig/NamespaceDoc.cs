// GSTR1A_ApiClient.cs imports ELDABEX.AppConfig but uses none of its types; this declaration lets its
// using directive resolve.
namespace ELDABEX.AppConfig
{
}
