using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows any other error of a master business call under the given caption.</summary>
    public static class ObjError
    {
        public static DialogResult ExceptionCall(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
