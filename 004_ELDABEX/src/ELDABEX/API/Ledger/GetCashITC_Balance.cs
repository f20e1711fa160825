/*
 * Groups a gstin with its cash_bal and itc_bal objects; both stay null until assigned.
 */
namespace ELDABEX.API.Ledger
{
    public class GetCashITC_Balance
    {
       public GetCashITC_Balance()
        {

        }
        public string gstin { get; set; }
        public  GetCashITC_CashBal cash_bal { get; set; }
        public GetCashITC_ItcBal itc_bal { get; set; }

    }
}
