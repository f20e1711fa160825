using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>Appends the entered entity to the child records of the row under construction.</summary>
    public static class ObjWorkWithEpc
    {
        public static void pass_epcChildentity_returnepcParentdata(List<object> children, object child) { children.Add(child); }
    }
}
