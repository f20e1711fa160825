using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows any other error of a business call, captioned with where it occurred.</summary>
    public class ClientSideException
    {
        public DialogResult ClntException(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
