using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The business layer's Utility (the business classes call it as Utility.X; inside namespace
    /// GSTBLL it comes before GSTUtility.Utility). Partial, so each family of callers adds its own
    /// nested helpers.
    /// </summary>
    internal static partial class Utility
    {
        /// <summary>Adds a detail record under the row's parent record (the purchase-register report class).</summary>
        public static void AddInChild(List<object> children, object child) { children.Add(child); }

        /// <summary>Queues rows and answers the lost-server and error dialogs of the e-way bill business classes.</summary>
        public static class UtilFunctions
        {
            public static void Add(List<EntityPChild> rows, EntityPChild row) { bll_UtilFunction.AddObjectToList(rows, row); }
            /// <summary>The lost-server prompt: OK runs the call again, Cancel leaves.</summary>
            public static DialogResult BLLerrReport(bll_UtilFunction owner) { return owner.Communication_Error_Exit(); }
            public static void Close(bll_UtilFunction owner) { owner.ExitApplication(); }
            public static DialogResult LogException(bll_UtilFunction owner, Exception ex, string caption) { return ExceptionLogger.LogError(owner, ex, caption); }
            public static DialogResult BLLexHandler(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }

        /// <summary>Builds the e-way bill rows: a parent record with its children, and the new entities the forms start again with.</summary>
        public static class EntityUtil
        {
            public static void GetParentEntity(EntityPChild row, object entity) { row.AddParent(entity); }
            public static EntityParentBase GetParentEntity(EntityPChild row) { return row.GetParent(); }
            public static EntityPChild GetParentEntity() { return new EntityPChild(); }
            public static void GetChildEntity(EntityParentBase parent, object child) { parent.AddChild(child); }
            public static byte[] ConvertListToByteArray(List<EntityPChild> rows) { return ObjCommon.serialize(rows); }
            public static gst_ewaybillbulkmaster Getgst_ewaybillbulkmaster() { return new gst_ewaybillbulkmaster(); }
            public static gst_ewaybillbulkitem Getgst_ewaybillbulkitem() { return new gst_ewaybillbulkitem(); }
            public static GST_EwayBillConsMaster GetEntity_GST_EwayBillConsMaster() { return new GST_EwayBillConsMaster(); }
            public static GST_EwayBillConsItem GetEntity_GST_EwayBillConsItem() { return new GST_EwayBillConsItem(); }
        }

        public static class ConstVariables
        {
            /// <summary>A new, empty result carrier.</summary>
            public static WebtelException.WebtelException WebtelException { get { return new WebtelException.WebtelException(); } }
        }
    }
}
