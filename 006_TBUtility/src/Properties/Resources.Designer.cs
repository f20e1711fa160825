using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Resources;

namespace TBUtility.Properties
{
    /// <summary>The part's images (Properties/Resources.resx; blank placeholders).</summary>
    internal class Resources
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        internal Resources()
        {
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new ResourceManager("TBUtility.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static Bitmap Close
        {
            get { return (Bitmap)ResourceManager.GetObject("Close", resourceCulture); }
        }

        internal static Bitmap Delete
        {
            get { return (Bitmap)ResourceManager.GetObject("Delete", resourceCulture); }
        }

        internal static Bitmap Save
        {
            get { return (Bitmap)ResourceManager.GetObject("Save", resourceCulture); }
        }

        internal static Bitmap New
        {
            get { return (Bitmap)ResourceManager.GetObject("New", resourceCulture); }
        }

        internal static Bitmap Query
        {
            get { return (Bitmap)ResourceManager.GetObject("Query", resourceCulture); }
        }

        internal static Bitmap Cancel
        {
            get { return (Bitmap)ResourceManager.GetObject("Cancel", resourceCulture); }
        }

        internal static Bitmap import
        {
            get { return (Bitmap)ResourceManager.GetObject("import", resourceCulture); }
        }

        internal static Bitmap download
        {
            get { return (Bitmap)ResourceManager.GetObject("download", resourceCulture); }
        }

        internal static Bitmap VisualAccounting
        {
            get { return (Bitmap)ResourceManager.GetObject("VisualAccounting", resourceCulture); }
        }

        internal static Bitmap VisualCA
        {
            get { return (Bitmap)ResourceManager.GetObject("VisualCA", resourceCulture); }
        }

        internal static Bitmap IPEasyBooks
        {
            get { return (Bitmap)ResourceManager.GetObject("IPEasyBooks", resourceCulture); }
        }

        internal static Bitmap IPTradeVISTAAcct
        {
            get { return (Bitmap)ResourceManager.GetObject("IPTradeVISTAAcct", resourceCulture); }
        }

        internal static Bitmap WebButton
        {
            get { return (Bitmap)ResourceManager.GetObject("WebButton", resourceCulture); }
        }

        internal static Bitmap ResetImage
        {
            get { return (Bitmap)ResourceManager.GetObject("ResetImage", resourceCulture); }
        }

        internal static Bitmap MapImage
        {
            get { return (Bitmap)ResourceManager.GetObject("MapImage", resourceCulture); }
        }

        internal static Bitmap ExitImage
        {
            get { return (Bitmap)ResourceManager.GetObject("ExitImage", resourceCulture); }
        }

        internal static Bitmap UnMapImage
        {
            get { return (Bitmap)ResourceManager.GetObject("UnMapImage", resourceCulture); }
        }

        internal static Bitmap FormBackground
        {
            get { return (Bitmap)ResourceManager.GetObject("FormBackground", resourceCulture); }
        }
    }
}
