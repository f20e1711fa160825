using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows any other error of a TDS, ledger or transfer-log business call, captioned with the class name.</summary>
    public static class globleWebtelException
    {
        public static DialogResult CatchErrorMessage(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
