using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The helpers of the annual-return and adjustment business classes (GST_9AddDetails_BLL,
    /// GST_9CHash_BLL, GST_AddtionReductionMistmatch_BLL, GST_AdjustmentOfITC_BLL,
    /// GST_AdjustmentofOffsetLiability_BLL, GST_AdvAdjBulk_BLL), grouped as they call them; the
    /// per-table receivers under DataBll are in the gstRef.DataBll.*_DAL files.
    /// </summary>
    public static partial class gstRef
    {
        public static class BLL
        {
            public static class AddedData
            {
                public static void AddData(List<EntityPChild> list, EntityPChild row)
                {
                    list.Add(row);
                }
            }

            public static class BLL_TransactionalDBSetting
            {
                /// <summary>Selects the client database on the server.</summary>
                public static bool IsDBConfigSet(GetRemotClassObject remoteClient, string dbName)
                {
                    return remoteClient.SelectDatabase(dbName);
                }
            }

            public static class BasicMethods
            {
                /// <summary>The server could not be reached: Yes goes on, No leaves the application.</summary>
                public static DialogResult ErrorMsg(bll_UtilFunction owner, Exception ex)
                {
                    return bll_UtilFunction.ErrorForServerNotRunning(owner);
                }

                public static void CloseApplication(bll_UtilFunction owner)
                {
                    owner.ExitApplication();
                }

                public static DialogResult BrasatiaExceptionHandler(bll_UtilFunction owner, Exception ex, string caption)
                {
                    return owner.ShowMessageError(ex, caption);
                }
            }

            public static class GlobalDec
            {
                /// <summary>The caption the caller names.</summary>
                public static string str(string text)
                {
                    return text;
                }
            }
        }

        public static partial class DataBll
        {
            public static class bll_TransactionalBLLMethods
            {
                /// <summary>The server ends its transaction within each call, so nothing is left open here.</summary>
                public static void RollBackTransaction(GetRemotClassObject remoteClient)
                {
                }
            }
        }

        public static class Serialization
        {
            public static class SerializeObject
            {
                /// <summary>The rows as the byte[] the server's insert members take.</summary>
                public static byte[] XmlObjGST_SerializeToBy(List<EntityPChild> rows)
                {
                    return bll_Util.ObjectToByteArray(rows);
                }
            }
        }

        public static class Utility
        {
            public static class GSTConstVariables
            {
                public const bool False = false;
                public static readonly DataSet NullDataset = null;
            }

            public static class GetCloneObject
            {
                public static EntityPChild Clone_EntityPChild()
                {
                    return new EntityPChild();
                }

                /// <summary>A new remote object (a proxy to the server once the client type is registered).</summary>
                public static GetRemotClassObject Clone_ConThreadKeeprGet()
                {
                    return new GetRemotClassObject();
                }
            }
        }
    }
}
