namespace WebtelException
{
    /// <summary>Makes the carrier a method starts with.</summary>
    public static class PassClass
    {
        /// <summary>A new carrier holding no error.</summary>
        public static WebtelException WebtelOKException()
        {
            return new WebtelException();
        }
    }
}
