using System;
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    /// <summary>Input tax credit ledger balance, by tax.</summary>
    [Serializable]
    public class GetCashITC_ItcBal
    {
    }
}
