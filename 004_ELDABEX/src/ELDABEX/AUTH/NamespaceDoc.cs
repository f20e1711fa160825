// GSTR9C_GSTAPIService.cs imports these namespaces but uses none of their types; these
// declarations let its using directives resolve.
namespace ELDABEX.AUTH.APIService
{
}

namespace ELDABEX.AUTH.APIModel.Request
{
}
