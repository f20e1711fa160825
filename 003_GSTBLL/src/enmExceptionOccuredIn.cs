namespace GSTBLL
{
    /// <summary>Where in the business layer an error was caught; its name is the caption of the error message.</summary>
    public enum enmExceptionOccuredIn
    {
        GSTFUNCTIONINBLL01,
        GSTFUNCTIONINBLL1,
        GSTFUNCTIONINBLL2,
        GSTFUNCTIONINBLL3,
        GSTFUNCTIONINBLL4,
        GSTFUNCTIONINBLL5,
        GSTFUNCTIONINBLL6
    }
}
