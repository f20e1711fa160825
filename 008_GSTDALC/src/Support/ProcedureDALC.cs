/*
 * Internal sealed BaseDALC subclass whose constructor only forwards the application object.
 */
using GSTDALC;

namespace Support
{
    internal sealed partial class ProcedureDALC : BaseDALC
    {
        public ProcedureDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
    }
}
