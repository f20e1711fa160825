namespace GSTDALC.Model
{
    /// <summary>The name GetRemotClassObject.CreditsAndTally.cs builds GST_PremiseMaster_DALC under; the members it calls are that class's own.</summary>
    public class PremiseMaster : GSTDALC.GST_PremiseMaster_DALC
    {
        public PremiseMaster(GSTDALC.GSTApplicatationClass app) : base(app) { }
    }
}
