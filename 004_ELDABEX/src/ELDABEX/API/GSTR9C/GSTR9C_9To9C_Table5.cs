/*
 * Holds one double, annul_turn_decl, behind a plain get/set pair with no checks. A new instance
 * reads 0 until a caller sets it.
 */
namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_9To9c_Table5
    {
        //"table5": { "annul_turn_decl": 0 },

        private double _annulTurnDecl;

        public GSTR9C_9To9c_Table5()
        {

        }

        public double annul_turn_decl
        {
            get
            {
                return this._annulTurnDecl;
            }
            set
            {
                this._annulTurnDecl = value;
            }
        }
    }
}
