// The namespaces below are named by using directives of the parts; they hold no type of their own yet.
// Each marker only makes its namespace exist, so that those using directives compile.
namespace GSTUtility.BusinessObjects { internal static class NamespaceMarker { } }
namespace GSTUtility.Common { internal static class NamespaceMarker { } }
namespace GSTUtility.Excel { internal static class NamespaceMarker { } }
namespace GSTUtility.Resources { internal static class NamespaceMarker { } }
