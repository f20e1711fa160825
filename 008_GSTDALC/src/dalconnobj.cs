namespace GSTDALC
{
    /// <summary>
    /// The data-access connection GetRemotClassObject.StagingAndGstr4.cs hands to its DALC calls
    /// (new dalconnobj(obj_GSTApplicatationClass)): the caller's application object, whose company
    /// database each DALC the call reaches is built on.
    /// </summary>
    public sealed class dalconnobj
    {
        public dalconnobj(GSTApplicatationClass obj_GSTApplicatationClass)
        {
            Application = obj_GSTApplicatationClass;
        }

        public GSTApplicatationClass Application { get; private set; }
    }
}
