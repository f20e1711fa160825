using System.Collections.Generic;

namespace TBUtility
{
    /// <summary>
    /// Texts of the forms' controls by form and control name (for translations). This source ships
    /// none, so every form keeps the texts of its designer.
    /// </summary>
    public sealed class ResourceDictionary
    {
        private static readonly ResourceDictionary instance = new ResourceDictionary();
        private readonly Dictionary<string, Dictionary<string, string>> forms = new Dictionary<string, Dictionary<string, string>>();

        public static ResourceDictionary GetInstance
        {
            get { return instance; }
        }

        public Dictionary<string, string> GetResourceDictionary(string formName)
        {
            Dictionary<string, string> texts;
            if (!forms.TryGetValue(formName ?? "", out texts))
            {
                texts = new Dictionary<string, string>();
                forms[formName ?? ""] = texts;
            }
            return texts;
        }
    }
}
