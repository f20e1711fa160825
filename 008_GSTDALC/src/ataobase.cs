namespace GSTDALC
{
    /// <summary>
    /// The connection source GetRemotClassObject.EwayBillAndAnnexure.cs hands its DALC calls: the application object
    /// the DALC classes open their databases from.
    /// </summary>
    public class ataobase
    {
        public GSTApplicatationClass GetConnection(GSTApplicatationClass obj_GSTApplicatationClass)
        {
            return obj_GSTApplicatationClass;
        }

        public GSTApplicatationClass GetConnectionforSSO(GSTApplicatationClass obj_GSTApplicatationClass)
        {
            return obj_GSTApplicatationClass;
        }
    }
}
