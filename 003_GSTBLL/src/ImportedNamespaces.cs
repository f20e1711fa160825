// Namespaces that some business classes import and take nothing from; these markers make them exist.
namespace ERP_Entity
{
    internal static class NamespaceMarker
    {
    }
}

namespace GST_DAL
{
    internal static class NamespaceMarker
    {
    }
}

namespace ExceptionManage
{
    internal static class NamespaceMarker
    {
    }
}

namespace BLL
{
    internal static class NamespaceMarker
    {
    }
}

// GSTDALC declares GSTDALC.GSTR1 without types, so the namespace does not reach other assemblies.
namespace GSTDALC.GSTR1
{
    internal static class NamespaceMarker
    {
    }
}
