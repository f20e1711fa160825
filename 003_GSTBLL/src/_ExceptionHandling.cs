using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows any other error of a report business call, captioned with the procedure or method name.</summary>
    public static class _ExceptionHandling
    {
        public static DialogResult ErrorHandling_Exception_DALC(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
