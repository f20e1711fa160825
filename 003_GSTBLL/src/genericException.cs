using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Shows any other error of a report or e-way business call.</summary>
    public static class genericException
    {
        public static DialogResult ShowException(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
