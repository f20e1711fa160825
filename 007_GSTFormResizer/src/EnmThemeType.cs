/*
 * Defines seven named theme values, numbered from zero in declared order.
 */
using System.Windows.Forms;
using WebControlCSGST;

namespace GSTFormResizer
{
    public enum EnmThemeType
    {
        Theme1,
        Theme2,
        Theme3,
        Theme4,
        Theme5,
        Default,
        Classic
    }
}
