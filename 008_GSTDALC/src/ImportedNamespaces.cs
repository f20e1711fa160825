// Namespaces that files of this part (and 003, for GSTDALC.GSTR1) import (GSTDALC.cs, BaseDALC.cs, ApplicationRegistration_DALC.cs
// and others) without using a type from them here; declared so that the imports resolve.
namespace reg { }
namespace WebtelLog { }
namespace BLL_GST_ASP { }
namespace GSTUtil { }
namespace RegistrationCommn { }
namespace Oracle.ManagedDataAccess.Client { }
namespace GSTDALC.Invoice { }
namespace GSTDALC.Challan { }
namespace GST.Utility { }
namespace DatabaseLayer { }
namespace WebGSTUtil { }
namespace GSTDALC.GSTR1 { }
