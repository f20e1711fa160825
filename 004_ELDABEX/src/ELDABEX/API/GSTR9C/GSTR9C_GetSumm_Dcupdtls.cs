/*
 * Groups four lists under one GSTR9C_GetSumm_Dcupdtls object: balance_sheet, profitloss, otherdoc1
 * and otherdoc2, each with its own element type. The class has no behaviour. Each property stores
 * or returns the list reference as given, so the lists start as null and share state with whoever
 * assigned them.
 */
using ELDABEX.API.GSTR9C;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_GetSumm_Dcupdtls
    {
        #region private variables declaration
        private List<GSTR9C_GetSumm_BalanceSheet> _balance_sheet;

        private List<GSTR9C_GetSumm_Profitloss> _profitloss;

        private List<GSTR9C_GetSumm_Otherdoc1> _otherdoc1;

        /// <summary>
        /// otherdoc1 and otherdoc2 use different element types, GSTR9C_GetSumm_Otherdoc1 and
        /// GSTR9C_GetSumm_Otherdoc2, so one list cannot be assigned to the other.
        /// </summary>
        private List<GSTR9C_GetSumm_Otherdoc2> _otherdoc2;
        #endregion
        public List<GSTR9C_GetSumm_BalanceSheet> balance_sheet
        {
            get { return _balance_sheet; }
            set { _balance_sheet = value; }
        }

        public List<GSTR9C_GetSumm_Profitloss> profitloss
        {
            get { return _profitloss; }
            set { _profitloss = value; }
        }

        public List<GSTR9C_GetSumm_Otherdoc1> otherdoc1
        {
            get { return _otherdoc1; }
            set { _otherdoc1 = value; }
        }

        public List<GSTR9C_GetSumm_Otherdoc2> otherdoc2
        {
            get { return _otherdoc2; }
            set { _otherdoc2 = value; }
        }
    }
}
