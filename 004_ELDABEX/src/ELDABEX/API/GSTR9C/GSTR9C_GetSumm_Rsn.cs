namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// One reason entry for an unreconciled difference.
    /// </summary>
    public class GSTR9C_GetSumm_Rsn
    {
        //"rsn": [ { "number": 14173318750199, "desc": "Expenses added in Audited Profit& Loss A/C but not eligible for ITC" }, { "number": 17171513610194, "desc": "Expenses added in Audited Profit& Loss A/C but not eligible for ITC" } ]

        private string _number;
        private string _desc;

        public GSTR9C_GetSumm_Rsn() 
        {

        }

        public string number
        {
            get
            {
                return this._number;
            }
            set
            {
                this._number = value;
            }
        }

        public string desc
        {
            get
            {
                return this._desc;
            }
            set
            {
                this._desc = value;
            }
        }
    }
}
