namespace GSTBLL
{
	/// <summary>
	/// The 2A caches the 2B purchase register clears before a delete. This source keeps no
	/// client-side 2A cache, so there is nothing to clear.
	/// </summary>
	public partial class bll_UtilFunction
	{
		protected void Clear2ACacheMonthWise() { }
		protected void Clear2AMonthWiseDATA() { }
		protected void Clear2AInvoiceCacheForAPR() { }
	}
}
