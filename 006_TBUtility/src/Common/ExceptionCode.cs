namespace TBUtility
{
    /// <summary>The code that a business-layer call left in its result carrier ("0" when it succeeded).</summary>
    public static class ExceptionCode
    {
        public static string Of(WebtelException.WebtelException ex)
        {
            if (ex == null)
            {
                return "";
            }
            return ex.ErrCode ?? ex.ErrorCode ?? "";
        }

        /// <summary>The carrier as the BrasatiaException that the forms hold.</summary>
        internal static BrasatiaException.BrasatiaException ToBrasatia(WebtelException.WebtelException ex)
        {
            BrasatiaException.BrasatiaException brasatia = ex as BrasatiaException.BrasatiaException;
            if (brasatia != null || ex == null)
            {
                return brasatia;
            }
            brasatia = new BrasatiaException.BrasatiaException();
            brasatia.Message = ex.Message;
            brasatia.ErrorMessage = ex.ErrorMessage;
            brasatia.ErrorCode = ex.ErrorCode;
            brasatia.ErrCode = ex.ErrCode;
            brasatia.IsError = ex.IsError;
            return brasatia;
        }
    }
}
