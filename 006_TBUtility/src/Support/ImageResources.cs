using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Resources;

namespace Support
{
    [GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [DebuggerNonUserCode]
    internal sealed class ImageResources
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        internal ImageResources()
        {
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new ResourceManager("TBUtility.Properties.Resources", typeof(ImageResources).Assembly);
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

        internal static Bitmap Add
        {
            get { return (Bitmap)ResourceManager.GetObject("Add", resourceCulture); }
        }

        internal static Bitmap Busy_logo
        {
            get { return (Bitmap)ResourceManager.GetObject("Busy_logo", resourceCulture); }
        }

        internal static Bitmap Close
        {
            get { return (Bitmap)ResourceManager.GetObject("Close", resourceCulture); }
        }

        internal static Bitmap Delete
        {
            get { return (Bitmap)ResourceManager.GetObject("Delete", resourceCulture); }
        }

        internal static Bitmap Excel
        {
            get { return (Bitmap)ResourceManager.GetObject("Excel", resourceCulture); }
        }

        internal static Bitmap excel_logo
        {
            get { return (Bitmap)ResourceManager.GetObject("excel_logo", resourceCulture); }
        }

        internal static Bitmap excel1
        {
            get { return (Bitmap)ResourceManager.GetObject("excel1", resourceCulture); }
        }

        internal static Bitmap Forward
        {
            get { return (Bitmap)ResourceManager.GetObject("Forward", resourceCulture); }
        }

        internal static Bitmap GSTLOGO
        {
            get { return (Bitmap)ResourceManager.GetObject("GSTLOGO", resourceCulture); }
        }

        internal static Bitmap New_document
        {
            get { return (Bitmap)ResourceManager.GetObject("New_document", resourceCulture); }
        }

        internal static Bitmap Next
        {
            get { return (Bitmap)ResourceManager.GetObject("Next", resourceCulture); }
        }

        internal static Bitmap Save
        {
            get { return (Bitmap)ResourceManager.GetObject("Save", resourceCulture); }
        }

        internal static Bitmap Tally___Logo
        {
            get { return (Bitmap)ResourceManager.GetObject("Tally___Logo", resourceCulture); }
        }
    }
}
