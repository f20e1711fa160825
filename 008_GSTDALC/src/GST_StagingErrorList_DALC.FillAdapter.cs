/*
 * Builds a data adapter for a query on MySQL, SQL Server or Oracle, chosen by the provider name,
 * opening the shared connection field first; success comes back as a bool rather than an
 * exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Windows.Forms;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;

namespace GSTDALC
{
	public partial class GST_StagingErrorList_DALC : BaseDALC
	{
		private bool TryFillAdapter(string query)
		{
			bool result = false;
			// With an empty connection string nothing is attempted and false is returned.
			if (connectionString.Length > 0)
			{
				try
				{
					if (Convert.ToString(providerName).ToLower() == "mysql")
					{
						// The connection is created once and reused by later calls; it is opened
						// only when closed.
						if (logger == null)
						{
							logger = new MySqlConnection(connectionString);
						}
						if ((ConnectionState)((dynamic)logger).State == ConnectionState.Closed)
						{
							((dynamic)logger).Open();
						}
						// For MySQL and SQL Server, ? becomes @, so "id = ?" turns into "id = @";
						// the Oracle branch passes queries unchanged.
						dataAdapter = new MySqlDataAdapter(query.Replace("?", "@"), (dynamic)logger);
						result = true;
					}
					else if (Convert.ToString(providerName).ToLower() == "sql")
					{
						if (logger == null)
						{
							logger = new SqlConnection(connectionString);
						}
						if ((ConnectionState)((dynamic)logger).State == ConnectionState.Closed)
						{
							((dynamic)logger).Open();
						}
						dataAdapter = new SqlDataAdapter(query.Replace("?", "@"), (dynamic)logger);
						result = true;
					}
					else if (Convert.ToString(providerName).ToLower() == "oracle")
					{
						if (logger == null)
						{
							logger = new OracleConnection(connectionString);
						}
						if ((ConnectionState)((dynamic)logger).State == ConnectionState.Closed)
						{
							((dynamic)logger).Open();
						}
						dataAdapter = new OracleDataAdapter(query, (dynamic)logger);
						result = true;
					}
				}
				catch (Exception ex)
				{
					// Errors go to a text file beside the executable, with the database name when
					// a connection exists, and result stays false.
					File.AppendAllText(Application.StartupPath + "\\GSTDALCError.txt", "Record Inserted  on Failure :" + ex.Message + (logger == null ? null : ((dynamic)logger).Database) + Environment.NewLine);
				}
			}
			// Also false when the provider name matches none of the three.
			return result;
		}
	}
}
