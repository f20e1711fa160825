using System;
using System.Data;

namespace GSTBLL
{
	/// <summary>
	/// Members the sales register calls. The child-record delete works on the invoice the caller marked;
	/// the logic of the other two is not part of this source: nothing beside their callers tells which rows
	/// they delete or how they reshape the data, so they refuse the call (the callers' catch blocks show it)
	/// instead of deleting or answering wrongly.
	/// </summary>
	public partial class bll_UtilFunction
	{
		/// <summary>
		/// Deletes through the server object the rows of the child table (and of the reference table) whose key
		/// column holds the id of the owner's parentTable row, the one its delete marked;
		/// a failed delete throws with the server's errors, which the caller's catch shows.
		/// </summary>
		public static void fnDeleteChildrecords(bll_UtilFunction owner, string childTable, string parentTable, string parentKey, string referenceTable)
		{
			BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
			owner.remoteClient.SelectItaxClient(ClientDBName);
			if (!owner.remoteClient.SaleRegisterMaster_DALC_DeleteChildRecords(childTable, parentTable, parentKey, referenceTable, PendingRow(owner, parentTable).GetID(), ref error))
				throw new InvalidOperationException(string.Join(Environment.NewLine, error.errlist));
		}

		/// <summary>The owner's row of the table: its public field of that entity type (DataGST_SaleRegisterMaster for GST_SaleRegisterMaster).</summary>
		static GSTEntity.EntityBaseNew PendingRow(bll_UtilFunction owner, string table)
		{
			foreach (System.Reflection.FieldInfo field in owner.GetType().GetFields())
				if (field.FieldType.Name == table)
					return (GSTEntity.EntityBaseNew)field.GetValue(owner);
			throw new MissingFieldException(owner.GetType().Name, "Data" + table);
		}

		public static void fnDeleteAllELDABEXInvoices(bll_UtilFunction owner)
		{
			throw new NotSupportedException("fnDeleteAllELDABEXInvoices is not part of this source.");
		}

		public static System.Windows.Forms.DialogResult Show_ErrorMessage(bll_UtilFunction owner, Exception ex, string caption)
		{
			return owner.ShowMessageError(ex, caption);
		}

		public static DataSet fnPrepareGstr2BData(DataSet data)
		{
			throw new NotSupportedException("fnPrepareGstr2BData is not part of this source.");
		}
	}
}
