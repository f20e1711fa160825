namespace TBUtility.My
{
    /// <summary>The program's forms, one instance each, as the Visual Basic My.Forms gives them.</summary>
    internal static class MyProject
    {
        internal static class Forms
        {
            private static frmXMLViewer xmlViewer;
            private static frmmain main;

            public static frmXMLViewer frmXMLViewer
            {
                get { return xmlViewer ?? (xmlViewer = new frmXMLViewer()); }
            }

            public static frmmain frmmain
            {
                get { return main ?? (main = new frmmain()); }
            }
        }
    }
}
