using System;
using System.Collections.Generic;

namespace ELDABEX.API
{
    /// <summary>
    /// The error codes of a portal call (ELDABEXResult.ErrorList). Codes are added one by one, or
    /// the portal's error_cd text replaces the whole list (split at commas).
    /// </summary>
    [Serializable]
    public class ErrorCodeList : List<string>
    {
        public static implicit operator ErrorCodeList(string codes)
        {
            ErrorCodeList list = new ErrorCodeList();
            if (!string.IsNullOrEmpty(codes))
            {
                foreach (string code in codes.Split(','))
                {
                    if (code.Trim().Length > 0)
                        list.Add(code.Trim());
                }
            }
            return list;
        }
    }
}
