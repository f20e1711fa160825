using System.Data;

namespace GSTDALC
{
    /// <summary>The user read GetRemotClassObject.EwayBillAndAnnexure.cs makes with the sign-on connection first, joined to GetUserMasterData.</summary>
    public partial class GST_UserLogin_DALC
    {
        public DataSet GetData(GSTApplicatationClass connection, ref BrasatiaException.BrasatiaException webexception)
        {
            return GetUserMasterData(ref webexception);
        }
    }
}
