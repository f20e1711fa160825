/*
 * Wraps InsertNew so that the vehicle-list save takes and returns a BrasatiaException.
 */
namespace GSTDALC
{
    /// <summary>The name GetRemotClassObject.EwayBillAndAnnexure.cs builds updatevehicle__DALC under: the vehicle list entities are saved in one transaction (BaseDALC.InsertNew).</summary>
    public class InsertupdatevehicleList_DALC : updatevehicle__DALC
    {
        public InsertupdatevehicleList_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        public bool InsertupdatevehicleList(GSTApplicatationClass connection, System.Collections.Generic.List<GSTEntity.EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = InsertNew(entities, ref e);
            // If InsertNew leaves e as a WebtelException that is not a BrasatiaException, the cast
            // gives null. The caller then keeps its own reference, which is null if it passed
            // null.
            webexception = e as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
