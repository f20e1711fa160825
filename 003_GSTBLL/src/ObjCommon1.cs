using System.Data;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The row and dialog helpers of the master business classes (KMP, ITC-04, job work, return profile ...).</summary>
    public static class ObjCommon1
    {
        /// <summary>Makes the entered entity the parent of the row under construction.</summary>
        public static void addDataEntDataToObjEPC(EntityPChild row, object entity) { row.AddParent(entity); }
        public static EntityPChild CreateNewInstanceObjEPC() { return new EntityPChild(); }
        public static DataSet returnDataSet() { return new DataSet(); }
        /// <summary>The server could not be reached: Retry tries the call again, Cancel leaves the application.</summary>
        public static DialogResult CallServerDownMsg()
        {
            return MessageBox.Show("Server Connectivity Problem\r\n", "Server Connectivity Problem", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning);
        }
    }
}
