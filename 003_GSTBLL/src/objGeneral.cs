using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Hands out the fresh result carrier each call starts with.</summary>
    public static class objGeneral
    {
        public static BrasatiaException.BrasatiaException GetWEBException() { return new BrasatiaException.BrasatiaException(); }
    }
}
