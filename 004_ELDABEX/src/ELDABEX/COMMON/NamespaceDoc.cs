// GSTR9C_GSTAPIService.cs imports ELDABEX.COMMON but uses none of its types; this declaration lets
// its using directive resolve.
namespace ELDABEX.COMMON
{
}
