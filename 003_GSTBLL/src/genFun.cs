using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Builds the queued rows of the report and e-way business classes: the form's entity becomes the row's parent record, the row joins the list.</summary>
    public static class genFun
    {
        public static void CloneEntityAForChild(EntityPChild row, object entity) { bll_UtilFunction.BindDataToParent(row, entity); }
        public static void Add(List<EntityPChild> rows, EntityPChild row) { bll_UtilFunction.AddObjectToList(rows, row); }
    }
}
