namespace GSTBLL
{
    /// <summary>The fresh, empty result carrier a master business method starts with.</summary>
    public static class ObjWebExcepCommon1
    {
        public static BrasatiaException.BrasatiaException get_webexcept() { return new BrasatiaException.BrasatiaException(); }
    }
}
