// GSTR1A_ApiClient.cs imports ELDABEX.API.Model but uses none of its types; this declaration lets its
// using directive resolve.
namespace ELDABEX.API.Model
{
}
