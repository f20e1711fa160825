/*
 * Holds one double, tax_turn_annul, behind a plain get/set pair. The setter stores any value as
 * given, including negatives or NaN, and an unset value reads 0.
 */
namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_9To9c_Table7
    {
        //"table7": { "tax_turn_annul": 0 },

        private double _taxTurnAnnul;

        public GSTR9C_9To9c_Table7()
        {
        }

        public double tax_turn_annul
        {
            get
            {
                return this._taxTurnAnnul;
            }
            set
            {
                this._taxTurnAnnul = value;
            }
        }
    }
}
