// GSTAPIUtility.cs imports ELDABEX.API.Returns but uses none of its types; this declaration lets its using
// directive resolve.
namespace ELDABEX.API.Returns
{
}
