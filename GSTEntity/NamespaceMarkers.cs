// The namespaces below are named by using directives of the parts; they hold no type of their own yet.
// Each marker only makes its namespace exist, so that those using directives compile.
namespace GSTEntity.AccountMaster { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Creditnote { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Debitnote { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Journal { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Payment { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Receipt { internal static class NamespaceMarker { } }
namespace GSTEntity.AccountMaster.Report { internal static class NamespaceMarker { } }
namespace GSTEntity.Common { internal static class NamespaceMarker { } }
namespace GSTEntity.Configuration { internal static class NamespaceMarker { } }
namespace GSTEntity.Forms { internal static class NamespaceMarker { } }
namespace GSTEntity.Item { internal static class NamespaceMarker { } }
namespace GSTEntity.Reports { internal static class NamespaceMarker { } }
namespace GSTEntity.Reports.Sales { internal static class NamespaceMarker { } }
namespace GSTEntity.Report.Purchase.GSTR1 { internal static class NamespaceMarker { } }
namespace GSTEntity.SalesRegTransaction { internal static class NamespaceMarker { } }
namespace GSTEntity.TransportationMaster { internal static class NamespaceMarker { } }
namespace GSTEntity.Views { internal static class NamespaceMarker { } }
namespace GSTEntity.Form2BModification { internal static class NamespaceMarker { } }
