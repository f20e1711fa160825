namespace GSTBLL
{
    /// <summary>Hands out the fresh exception carrier each remote call starts with.</summary>
    public static class ExceptionBLL
    {
        public static BrasatiaException.BrasatiaException assingNewBrasatiaException()
        {
            return new BrasatiaException.BrasatiaException();
        }
    }
}
