// GSTR9C_GSTAPIService.cs imports ELDABEX.API.Interface but uses none of its types; this
// declaration lets its using directive resolve.
namespace ELDABEX.API.Interface
{
}
