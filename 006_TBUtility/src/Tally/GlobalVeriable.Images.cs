/*
 * Gives the query-mapping form its images as static read-only properties on the shared
 * GlobalVeriable class, each passing straight through to the matching Properties.Resources member,
 * so callers can reach them without the resource class.
 */
using System.Drawing;

namespace TBUtility.Tally
{
    /// <summary>The images of the query-mapping form (from Properties/Resources.resx).</summary>
    public static partial class GlobalVeriable
    {
        public static Image WebButton { get { return Properties.Resources.WebButton; } }
        public static Image ResetImage { get { return Properties.Resources.ResetImage; } }
        public static Image MapImage { get { return Properties.Resources.MapImage; } }
        public static Image ExitImage { get { return Properties.Resources.ExitImage; } }
        public static Image UnMapImage { get { return Properties.Resources.UnMapImage; } }
        public static Image FormBackground { get { return Properties.Resources.FormBackground; } }
    }
}
