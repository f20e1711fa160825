/*
 * Carries two double amounts, txval and iamt, for outward taxable supplies; both start at 0.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Outward taxable supplies.</summary>
    [Serializable]
    public class GSTR3B_GET_OsupDet
    {
        public double txval { get; set; }
        public double iamt { get; set; }
    }
}
