using System;
using System.Data;

namespace GSTBLL
{
	/// <summary>
	/// Members the sales register calls whose logic is not part of this source: nothing beside their
	/// callers tells which rows they delete or how they reshape the data, so they refuse the call
	/// (the callers' catch blocks show it) instead of deleting or answering wrongly.
	/// </summary>
	public partial class bll_UtilFunction
	{
		public static void fnDeleteChildrecords(bll_UtilFunction owner, string childTable, string parentTable, string parentKey, string referenceTable)
		{
			throw new NotSupportedException("fnDeleteChildrecords: the deletion of " + childTable + " rows is not part of this source.");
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
