using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The client-side error dialogs of the report and organisation business classes.</summary>
    public static class ClientInformation
    {
        public static class ClsCommon
        {
            /// <summary>Shows any other error of a server call, captioned with the calling method's name.</summary>
            public static DialogResult DALException(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }
    }
}
