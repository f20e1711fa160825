using GSTDALC;

namespace GSTBLL
{
	/// <summary>The connection idiom the advance tax pushes of GST_PushData_BLL call on the base class.</summary>
	public partial class bll_UtilFunction
	{
		/// <summary>Selects the client database on the server object before the push's data calls.</summary>
		public static bool IsTableExistIntoDataBase(GetRemotClassObject client, string dbName)
		{
			return client.SelectDatabase(dbName);
		}
	}
}
