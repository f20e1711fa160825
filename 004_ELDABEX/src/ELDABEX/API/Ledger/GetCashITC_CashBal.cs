using System;
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    /// <summary>Cash ledger balance, by tax.</summary>
    [Serializable]
    public class GetCashITC_CashBal
    {
    }
}
