// GSTR8ApiClient.cs imports ELDABEX.ReturnsService but uses none of its types; this declaration lets its using
// directive resolve.
namespace ELDABEX.ReturnsService
{
}
