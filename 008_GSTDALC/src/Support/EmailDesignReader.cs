using GSTDALC;

namespace Support
{
    /// <summary>GST_EmailDesign_DALC.GetReportData (the stored design of a template), the read the facade reaches under this name.</summary>
    public static class EmailDesignReader
    {
        public static byte[] Get_EmailDesign_DALC(GST_EmailDesign_DALC dalc, int templateId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            byte[] result = dalc.GetReportData(templateId, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
