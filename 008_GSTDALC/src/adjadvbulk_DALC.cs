/*
 * Gives GST_AdvadjBulk_DALC a second set of entry points that take a leading GSTApplicatationClass
 * and ignore it. The database comes from the application object this DALC was built with.
 */
namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds GST_AdvadjBulk_DALC under (advance adjustment bulk): save through BaseDALC.InsertNew, month read through GetCurrentMonthData.</summary>
    public class adjadvbulk_DALC : GST_AdvadjBulk_DALC
    {
        public adjadvbulk_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        public bool Insert(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            // InsertNew takes a WebtelException slot. A null caller slot is replaced by a fresh
            // BrasatiaException, which comes back to the caller when the save leaves it alone.
            bool result = InsertNew(entities, ref e);
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
        public System.Data.DataSet GetCurrentMonthData(GSTApplicatationClass connection, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // This call has five arguments and no connection, so it binds to the other
            // GetCurrentMonthData overload, not back to this method.
            return GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
